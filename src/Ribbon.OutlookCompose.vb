Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Core
Imports System.Net.Mail

Partial Public Class Ribbon

    ''' <summary>
    ''' The tab and its label are set in InitializeComponent, not here.
    ''' </summary>
    Private Sub Ribbon_Load_1(ByVal sender As System.Object, ByVal e As RibbonUIEventArgs) Handles MyBase.Load

    End Sub
End Class
