''' <summary>
''' Tests the application's own message box, reached by reflection through its Display method.
''' Display passes a fixed text, caption, OK button and information icon, and a varying detail text.
''' The test expands and collapses the detail area, each time measuring from the window's bottom to
''' the detail box. It also checks that an empty detail hides the toggle button.
''' </summary>
Public Class MessageBoxTests

    Private Shared Function Display(ByVal detail As String) As DialogResult
        Return CType([Call](GetType(MainForm).Assembly.GetType("MessageBox"), "Display", "The text", "The caption", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, detail, False), DialogResult)
    End Function

    <Fact>
    Public Sub DetailButtonShowsAndHidesTheDetail()
        Dim heights As New List(Of Integer)
        Dim detailButton As Boolean = False
        Answer("MessageBox", Sub(box)
                                 Dim detail As Control = CType([Get](box, "txtDetail"), Control)
                                 ' Collapsed, the box's top lies within 10 pixels of the client
                                 ' bottom or below it; expanded, its bottom must fit inside.
                                 heights.Add(box.ClientSize.Height - detail.Top)
                                 Click(box, "btnShowHideDetail")
                                 heights.Add(box.ClientSize.Height - detail.Bottom)
                                 Click(box, "btnShowHideDetail")
                                 heights.Add(box.ClientSize.Height - detail.Top)
                                 detailButton = CType([Get](box, "btnShowHideDetail"), Control).Visible
                                 box.DialogResult = DialogResult.OK
                             End Sub)
        Assert.Equal(DialogResult.OK, Display("What went wrong"))
        AssertAllAnswered()
        Assert.True(detailButton)
        Assert.True(heights(0) < 10, "collapsed, the detail box starts below the window")
        Assert.True(heights(1) >= 0, "expanded, the whole detail box shows")
        Assert.Equal(heights(0), heights(2))
        Answer("MessageBox", Sub(box)
                                 detailButton = CType([Get](box, "btnShowHideDetail"), Control).Visible
                                 box.DialogResult = DialogResult.OK
                             End Sub)
        Display("")
        AssertAllAnswered()
        Assert.False(detailButton)
    End Sub

End Class
