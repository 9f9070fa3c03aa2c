' Stand-in for AutoCAD (host program, not rebuilt): run as `mono acad.exe`, it is the running CAD
' that Extract looks for (a process named acad) and shows the open drawing's objects.
Namespace AcadStandIn

    Module Program

        <STAThread>
        Sub Main()
            Application.Run(AcadApplication.Window)
        End Sub

    End Module

End Namespace
