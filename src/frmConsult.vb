Imports DevComponents.DotNetBar
Imports FarPoint.Win.Spread

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmConsult
    Inherits DevComponents.DotNetBar.OfficeForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public CurrentUser As cspVarSetup.clsVarSetup.userRecord

    ''' <summary>
    ''' Numeric fields such as Auto and ConsultPeriod start at 0, and string fields start at
    ''' Nothing, until something assigns them. Code reading them earlier sees those defaults rather
    ''' than a configured value.
    ''' </summary>
    Public Auto As Double

    Friend ConsultPeriod As Int32

    Public EMRSignAuto As String            'EMR 서명자동 환경설정

    Public PGNAME As String

    Private PrintData As PrintRecord            ' 인쇄
    ''' <summary>
    ''' Declared without bounds, Request and rConsult are Nothing until code assigns an array.
    ''' Reading an element or calling UBound before that throws instead of returning empty.
    ''' </summary>
    Private Request() As String
    Private rConsult() As String

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form release its window handle and child controls even if
        ' disposing the component container throws, so a failure there never leaks the form
        ' itself.
        Try
            ' disposing is False when this runs from the finalizer, and other managed objects must
            ' not be touched then, so the container is released only on an explicit Dispose.
            ' components stays Nothing when the designer placed nothing in a container, hence the
            ' Nothing check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This has to run on every path, including after an exception above. Leaving it out
            ' would keep the form's handle and every control declared here undisposed.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
