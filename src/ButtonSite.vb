Option Strict On
Option Explicit On 

Imports System
Imports System.ComponentModel

''' <summary>
''' Gives a component a site whose only real state is its name, kept in nm; everything else reports
''' no service, no component and no container.
''' </summary>
Public Class ButtonSite
    Implements ISite

    Private nm As String
    ''' <summary>
    ''' Every service lookup through this site returns Nothing, whatever type is asked for.
    ''' </summary>
    Public Function GetService(ByVal ServiceType As Type) As Object Implements IServiceProvider.GetService
        Return Nothing
    End Function

    Public Property Name() As String Implements ISite.Name
        Get
            Return nm
        End Get
        Set(ByVal Value As String)
            nm = Value
        End Set
    End Property

    Public ReadOnly Property Component() As IComponent Implements ISite.Component
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Container() As IContainer Implements ISite.Container
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' False makes a sited component behave as it would at run time.
    ''' </summary>
    Public ReadOnly Property DesignMode() As Boolean Implements ISite.DesignMode
        Get
            Return False
        End Get
    End Property
End Class
