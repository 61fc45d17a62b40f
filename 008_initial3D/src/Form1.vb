' Declares the designer half of a form with turbulence input controls, four NewRowGrid grids and
' per-form state: a Collection, index-tracking integers, a Boolean flag and twelve DataTables,
' three each for velocity, pressure, temperature and turbulence. The constructor builds the
' controls through InitializeComponent, and Dispose releases the designer's component container
' before the base form.
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ComboBox_turbulence_1 As System.Windows.Forms.ComboBox
    Friend WithEvents Pick_Button_turbulence As System.Windows.Forms.Button
    Friend WithEvents TextBox_turbulence_1 As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView_velocity_3 As NewRowGrid
    Friend WithEvents DataGridView_temperature_3 As NewRowGrid
    Friend WithEvents DataGridView_turbulence_3 As NewRowGrid
    Friend WithEvents DataGridView_pressure_3 As NewRowGrid

    ''' <summary>
    ''' The index fields start at zero and indexAdded starts False; selectedIndex has no
    ''' initializer, so it also defaults to zero.
    ''' </summary>
    Private initial As New Collection()
    Private index As Integer = 0
    Private selectedIndex As Integer
    Private previousIndex As Integer = 0
    Private indexAdded As Boolean = False

    ''' <summary>
    ''' Each of these tables is created together with the form instance.
    ''' </summary>
    Private data_table_velocity_1 As New DataTable
    Private data_table_velocity_2 As New DataTable
    Private data_table_velocity_3 As New DataTable

    Private data_table_pressure_1 As New DataTable
    Private data_table_pressure_2 As New DataTable
    Private data_table_pressure_3 As New DataTable

    Private data_table_temperature_1 As New DataTable
    Private data_table_temperature_2 As New DataTable
    Private data_table_temperature_3 As New DataTable

    Private data_table_turbulence_1 As New DataTable
    Private data_table_turbulence_2 As New DataTable
    Private data_table_turbulence_3 As New DataTable

    Private fcbi As String = "YES"

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs in Finally so the base form is still disposed if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
