' Holds the form's state: a collection, index-tracking fields, option strings with default values,
' and a set of data tables that all exist as soon as the form does. The constructor builds the
' designer controls, and Dispose releases the designer's components before the base form.
Imports System.Drawing.Text


Imports System.Collections.Generic
Imports System.ComponentModel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim special_bc As New Collection
    ''' <summary>
    ''' These start at zero and False, and no code here changes them.
    ''' </summary>
    Dim index As Integer = 0
    Dim previousIndex As Integer = 0
    Dim indexAdded As Boolean = False
    'these represents variables which will hide data for each corresponding boundary
    Dim fsi_interaction As String = "NO"
    ''' <summary>
    ''' The options are kept as strings, with "NO" or "General 3D" as their defaults.
    ''' </summary>
    Dim flow_dimension As String = "General 3D"
    Dim compressible As String = "NO"
    Dim turbulent As String = "NO"


#Region "Element Specific Data Tables"
    ''' <summary>
    ''' Each table is created empty, with no columns or rows, when the form is constructed.
    ''' </summary>
    Dim data_table_wall_1 As New DataTable

    Dim data_table_wall_2 As New DataTable

    Dim data_table_fsi_1 As New DataTable

    Dim data_table_fsi_2 As New DataTable

    Dim data_table_boundary_pressure_1 As New DataTable

    Dim data_table_boundary_pressure_2 As New DataTable

    Dim data_table_fixed_pressure_1 As New DataTable
    Dim data_table_fixed_pressure_2 As New DataTable

    Dim data_table_fixed_pressure_3 As New DataTable
    Dim data_table_fixed_pressure_4 As New DataTable

    Dim data_table_inlet_velocity_1 As New DataTable

    Dim data_table_inlet_velocity_2 As New DataTable

    Dim data_table_inlet_velocity_3 As New DataTable

    Dim data_table_inlet_velocity_4 As New DataTable

    Dim data_table_inlet_turbulence_1 As New DataTable

    Dim data_table_inlet_turbulence_2 As New DataTable

    Dim data_table_inlet_turbulence_3 As New DataTable

    Dim data_table_inlet_turbulence_4 As New DataTable

    Dim data_table_gap_1 As New DataTable

    Dim data_table_gap_2 As New DataTable

    Dim data_table_moving_wall_1 As New DataTable

    Dim data_table_moving_wall_2 As New DataTable

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components are released only on an explicit dispose, and only if the designer
            ' created any.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base form dispose even if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
