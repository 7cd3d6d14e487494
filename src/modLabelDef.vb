''' <summary>
''' IniFileName is built once from the machine-wide application data folder, so every user shares
''' one settings file.
''' </summary>
Module modLabelDef

    '---< iniファイル >---------------------------------------------------------
    '                    OS の設定により異なる
    '    Win95/98/ME/NT : C:\Windows
    '    Win2000        : C:\Documents and Settings\All Users\Application Data
    '    WinXP          : C:\Documents and Settings\All Users\Application Data
    '                    + "\フォーム設計(NE) for LX-D5500\D5500fml.ini"
    Public IniFileName As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) + "\フォーム設計(NE) for LX-D5500\D5500fml.ini"


End Module
