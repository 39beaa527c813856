Option Explicit On 
Option Strict On


Public Class controller

    Public Shared ReadOnly version As String = "1.40C"
    ''' <summary>
    ''' Shared fields initialize in declaration order, and ControllerCommands reads display and
    ''' spCommands while it is built, so strDisplay and spCmds must stay above ctrlCmds.
    ''' </summary>
    Private Shared config As New clConfig
    Private Shared masterInv As New controllerInvokeOnMaster
    Private Shared strDisplay As New speechDisplay
    Private Shared spCmds As New speechCommands
    Private Shared ctrlCmds As New ControllerCommands
    Private Shared updater As UpdateChecker
    Private Shared ctrl As New controller
    Private Shared remoteConn As RemoteDisplayConnection

    Public Shared Sub Main()
        config.read()
        spCmds.setDefaultVoice()

        ' Showing and then hiding the form makes it create its window handle without leaving it on
        ' screen.
        masterInv.Show()
        masterInv.Hide()
        ' remoteConn and updater are created here rather than at declaration, so their properties
        ' return Nothing until Main reaches these lines.
        remoteConn = New RemoteDisplayConnection()

        updater = New UpdateChecker()
        Dim master As New MasterMDI()
        master.Show()
        ' Run without a form keeps the message loop going after the main window closes; only
        ' Application.Exit, through shutdown, ends it.
        Application.Run()
    End Sub

    Private Shared exiting As Boolean

    Public Shared Sub shutdown()
        ' Mono raises the forms' Closing events again from inside Application.Exit, so the exit
        ' runs once.
        If exiting Then Return
        ' The flag is set before Exit so that a nested call returns at once.
        exiting = True
        Application.Exit()
    End Sub

    Public Shared ReadOnly Property display() As speechDisplay
        Get
            Return strDisplay
        End Get
    End Property

    Public Shared ReadOnly Property spCommands() As speechCommands
        Get
            Return spCmds
        End Get
    End Property

    Public Shared ReadOnly Property ctrlCommands As ControllerCommands
        Get
            Return ctrlCmds        
        End Get
    End Property

    Public Shared ReadOnly Property masterInvoke As controllerInvokeOnMaster
        Get
            Return masterInv
        End Get
    End Property

    Public Shared ReadOnly Property updateCheck As UpdateChecker
        Get
            Return updater
        End Get
    End Property

    Public Shared ReadOnly Property remoteConnection As RemoteDisplayConnection
        Get
            Return remoteConn
        End Get
    End Property

End Class
