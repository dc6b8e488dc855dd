' A stand-in for an AutoCAD installation, not AutoCAD itself: it leaves in the registry what an
' installed version leaves for the plug-in manager, the install key with its "Location" value and
' that key's "Applications" subkey, left empty.
' Usage: AutoCAD.exe <install key under HKEY_LOCAL_MACHINE> <location>
Module Program
    Sub Main(ByVal Args As String())
        Dim Key As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine.CreateSubKey(Args(0))
        Key.SetValue("Location", Args(1))
        Key.CreateSubKey("Applications")
    End Sub
End Module
