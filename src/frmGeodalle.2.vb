' Sets up the form's tremie storage as parallel 11-by-11 arrays with an 11-element count, plus
' construction and disposal of its component list.
Imports System.Math

Partial Public Class frmGeodalle
    Inherits System.Windows.Forms.Form

    '*******************************************************************************
    'DECLARATION DES VARIABLES
    '****************************************************

    'Required by the Windows Form Designer

    'Tremies
    '*******************************************************************************
    Dim Tr_Xa(10, 10), Tr_Ya(10, 10), Tr_Lx(10, 10), Tr_Ly(10, 10) As Double
    Dim Tr_Cloison(10, 10) As Boolean
    Dim Tr_Chevetre(10, 10) As Integer
    ''' <summary>
    ''' Declared with bound 10, so it has 11 elements, matching the first dimension of the Tr_
    ''' arrays.
    ''' </summary>
    Dim nbTremie(10) As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form is still disposed if releasing components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
