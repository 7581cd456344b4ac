' The browser's swipe entry: the context-menu script (ThisAddIn.GetSwipeFile) starts this program
' with the page's text, which SwipeProcess scans for new addresses.
Module Program
    <System.STAThread()>
    Sub Main()
        System.Windows.Forms.Application.Run(New contactsclinic.SwipeProcess(Microsoft.VisualBasic.Command()))
    End Sub
End Module
