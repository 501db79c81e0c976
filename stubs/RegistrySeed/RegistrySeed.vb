' Stand-in for the Windows host's registry: Mono's registry starts empty, while Windows always
' holds Internet Explorer's version under HKLM and the FEATURE_BROWSER_EMULATION key under HKCU,
' which frmmp4tube's constructor reads. Run once before the program; it writes those values as a
' Windows 10/11 host holds them.
Imports Microsoft.Win32

Module RegistrySeed
    Sub Main()
        Using ie As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Microsoft\Internet Explorer")
            ie.SetValue("Version", "9.11.19041.0")
            ie.SetValue("svcUpdateVersion", "11.0.19041.0")
        End Using
        Registry.CurrentUser.CreateSubKey("Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION").Close()
    End Sub
End Module
