#Region "Imports"
Imports System.Threading
Imports System.Data.SQLite


#End Region

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Private WithEvents imgREmoteImage As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Unlike the timers above, System.Timers.Timer raises Elapsed on a thread-pool thread unless
    ''' SynchronizingObject is set. Handlers for this timer and tmrrnd must therefore marshal to the
    ''' UI thread, for example with Invoke, before updating the grid, log or status bar.
    ''' </summary>
    Private WithEvents tmrQueueCheck As System.Timers.Timer
    Private WithEvents tmrrnd As System.Timers.Timer

#Region "Site CAll From TAb acheck box"

    Private Sub btnSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSite.Click
        ' Assigning SelectedTab changes the selected index, so selection-change handlers on
        ' tabLocalView may run before this method returns. The site list itself is not reloaded
        ' here.
        tabLocalView.SelectedTab = tbpSiteManager
    End Sub

#End Region
#Region "Schedular Call From TAb acheck Box"

    Private Sub btnSchedular_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSchedular.Click
        ' This is the same page switch as for the site manager, aimed at the scheduler page. The
        ' task list is shown as it stands, since nothing here refreshes lstTask.
        tabLocalView.SelectedTab = tbpSchedular

    End Sub
#End Region

End Class
