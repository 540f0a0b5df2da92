' Declares private enumerations the form uses for kinds of tab, the sources a favorite can come
' from, and OLE command execution options.
Partial Public Class frmSelvaDor
    Inherits System.Windows.Forms.Form

#Region " Enums "
    Private Enum TabTypes
        TT_STD = 1
        TT_LIST = 2
        TT_SCROLL_LEFT = 3
        TT_SCROLL_RIGHT = 4
    End Enum

    Private Enum FavSources
        FS_TAB = 1
        FS_LINK = 2
    End Enum

    ''' <summary>
    ''' Members keep the standard OLECMDEXECOPT numbering from 0 to 3, so changing these values
    ''' would break that match.
    ''' </summary>
    Private Enum ExecOpt
        OLECMDEXECOPT_DODEFAULT = 0
        OLECMDEXECOPT_PROMPTUSER = 1
        OLECMDEXECOPT_DONTPROMPTUSER = 2
        OLECMDEXECOPT_SHOWHELP = 3
    End Enum
#End Region

End Class
