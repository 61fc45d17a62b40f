' Holds the form's analysis-settings state: the remembered outer and inner selection indexes, text
' defaults for analysis type and VOF, and two numeric parameter tables, along with construction
' and disposal.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim previousIndex_outer As Integer = 0
    Dim previousIndex_inner As Integer = 0
    Dim analysis_type As String = "STEADY-STATE"
    Dim VOF As String = "NO"

    ''' <summary>
    ''' An 11-row by 9-column table; column count matches the inner table.
    ''' </summary>
    Dim outer_iteration_parameters(,) As Double = { _
        {0.75, 0.3, 0.99, 0.97, 0.97, 1, 0.99, 0.99, 0.99}, _
        {1, 1, 1, 1, 1, 1, 1, 1, 1}, _
        {1, 1, 1, 1, 1, 1, 1, 1, 1}, _
        {0.00001, 0.00001, 0.00001, 0.00001, 0.00001, 0.00001, 0.00001, 0.00001, 0.00001}, _
        {1, 1, 1, 1, 1, 1, 1, 1, 1}, _
        {10, 10, 10, 10, 10, 10, 10, 10, 10}, _
        {0.00001, 0.00001, 0.00001, 0.00001, 0.00001, 0.00001, 0.00001, 0.00001, 0.00001}, _
        {1, 1, 1, 1, 1, 1, 1, 1, 1}, _
        {10, 10, 10, 10, 10, 10, 10, 10, 10}, _
        {1, 1, 1, 1, 1, 1, 1, 1, 1}, _
        {1, 1, 1, 1, 1, 1, 1, 1, 1}}
    ''' <summary>
    ''' A 4-row by 9-column table whose columns align with the outer table's nine.
    ''' </summary>
    Dim inner_iteration_parameters(,) As Double = { _
        {0.01, 0.01, 0.1, 0.1, 0.1, 0.1, 0.1, 0.1, 0.1}, _
        {0.01, 0.01, 0.1, 0.1, 0.1, 0.1, 0.1, 0.1, 0.1}, _
        {2, 2, 2, 2, 2, 2, 2, 2, 2}, _
        {50, 300, 50, 50, 50, 50, 50, 50, 50}}

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees base disposal runs even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
