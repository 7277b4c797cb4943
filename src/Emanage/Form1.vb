' Declares part of a Windows Forms window: fields with starting values, a constructor that builds
' the controls, and a Dispose override that releases the component container before the base form.
' Option Compare Text makes string comparisons in this file ignore case.
Option Compare Text
Option Explicit On

Namespace Emanage
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Private TabControl1No As Integer = 1

    Dim LastFindWhatString As String = "ANY THING"
    Dim LastReplaceWithString As String = "ANY THING"
    Dim OccurrencesNo As Integer = 0

    Dim BreakAutocompletion As Boolean = False
    Dim PHPCommands As String = ""
    Dim MatchingBracePos As Integer = -1

    Dim MacroStart As Boolean = False

    Dim EditorFontName As String = "Fixedsys"

    Dim resizeborderThickness As Integer = 2

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if releasing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
