' Drives the dialogs that move settings to and from files. export asks frmExport whether to save
' the whole configuration or a single page, offers a matching default name and filter, then hands
' the path to clExportImport. import lets the user pick a file and asks clExportImport whether it
' is a page or a configuration file. For a page file it also asks which page to load it into.
' Cancelling any dialog ends the operation.
Imports System.IO

Public Class ImportExportController

    Public Sub New()
    End Sub

    Public Sub export()
        Dim exportForm As New frmExport
        exportForm.ShowDialog()

        If exportForm.DialogResult <> Windows.Forms.DialogResult.OK Then Return

        Dim saveDialog As New SaveFileDialog
        ' A page of Nothing means the whole configuration is exported.
        If exportForm.page Is Nothing Then
            saveDialog.FileName = "jtalk.jc"
            saveDialog.Title = "Export Configuration File"
            saveDialog.Filter = "JTalk Configuration File (*.jc)|*.jc|All Files (*.*)|*.*"
        Else
            saveDialog.FileName = "jtalk-page.jp"
            saveDialog.Title = "Export Button Configuration File"
            saveDialog.Filter = "JTalk Page File (*.jp)|*.jp|All Files (*.*)|*.*"
        End If

        If saveDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim exporter As New clExportImport

            ' The same page test used for the dialog defaults picks the matching export call.
            If exportForm.page Is Nothing Then
                exporter.export(saveDialog.FileName)
            Else
                exporter.exportPage(saveDialog.FileName, exportForm.page)
            End If

        End If

    End Sub

    Public Sub import()

        Dim openDialog As New OpenFileDialog
        openDialog.Filter = "All JTalk Export Files (*.jc;*.jp;*.xml)|*.jc;*.jp;*.xml|JTalk Configuration File (*.jc)|*.jc|JTalk Page File (*.jp)|*.jp|All Files (*.*)|*.*"
        openDialog.Title = "Import Configuration"

        If openDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

            Dim importer As New clExportImport

            ' The page check runs first, and a file that is neither type is ignored without a
            ' message.
            If importer.isPageType(openDialog.FileName) Then

                Dim importPageForm As New frmPageImport
                importPageForm.ShowDialog()

                If importPageForm.DialogResult <> Windows.Forms.DialogResult.OK Then Return

                ' An existing page with the chosen name is deleted first, so the imported page
                ' replaces it.
                If clPage.pageExists(importPageForm.page) Then
                    clPage.deletePage(importPageForm.page)
                End If

                importer.importPage(openDialog.FileName, importPageForm.page)

            ElseIf importer.isConfigType(openDialog.FileName) Then
                importer.import(openDialog.FileName)
            End If
        End If
    End Sub

End Class
