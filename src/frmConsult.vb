Imports DevComponents.DotNetBar
Imports FarPoint.Win.Spread

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmConsult
    Inherits DevComponents.DotNetBar.OfficeForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public CurrentUser As cspVarSetup.clsVarSetup.userRecord

    Public Auto As Double

    Friend ConsultPeriod As Int32

    Public EMRSignAuto As String            'EMR 서명자동 환경설정

    Public PGNAME As String

    Private PrintData As PrintRecord            ' 인쇄
    Private Request() As String
    Private rConsult() As String

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
