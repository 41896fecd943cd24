' Starts the program through its own entry point, as the start command does, and checks that the
' main window it shows is a Form1. Prints "N passed, N failed".
Module StartTest
    Function Main() As Integer
        Dim entry = GetType(micro.Form1).Assembly.EntryPoint
        Dim program As New Threading.Thread(Sub() entry.Invoke(Nothing, If(entry.GetParameters().Length = 0, Nothing, New Object() {New String() {}})))
        program.SetApartmentState(Threading.ApartmentState.STA)
        program.Start()
        Dim shown As Form = Nothing
        Dim until = DateTime.Now.AddSeconds(30)
        Do While shown Is Nothing AndAlso DateTime.Now < until
            Threading.Thread.Sleep(100)
            If Application.OpenForms.Count > 0 Then shown = Application.OpenForms(0)
        Loop
        Dim passed = shown IsNot Nothing AndAlso TypeOf shown Is micro.Form1 AndAlso CBool(shown.Invoke(Function() shown.Visible))
        If shown IsNot Nothing Then shown.Invoke(Sub() shown.Close())
        program.Join(10000)
        Console.WriteLine(If(passed, "Form1 is shown", "no Form1 window was shown"))
        Console.WriteLine(If(passed, "1 passed, 0 failed", "0 passed, 1 failed"))
        Return If(passed, 0, 1)
    End Function
End Module
