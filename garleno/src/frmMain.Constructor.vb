Imports System.Timers

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Runs the base Form constructor first, then InitializeComponent creates the designer controls
    ''' so they exist before any handler runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

End Class
