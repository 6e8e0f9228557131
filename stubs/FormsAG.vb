' Stand-in: the pages of sets A-G (Form11-Form71) and their 問題表示 pages (Form14-Form74) are not part of this program; each is a plain window.

Public Class Form11
    Inherits Form
End Class

Public Class Form21
    Inherits Form
End Class

Public Class Form31
    Inherits Form
End Class

Public Class Form41
    Inherits Form
End Class

Public Class Form51
    Inherits Form
End Class

Public Class Form61
    Inherits Form
End Class

Public Class Form71
    Inherits Form
End Class

Public Class Form14
    Inherits Form
End Class

Public Class Form24
    Inherits Form
End Class

Public Class Form34
    Inherits Form
End Class

Public Class Form44
    Inherits Form
End Class

Public Class Form54
    Inherits Form
End Class

Public Class Form64
    Inherits Form
End Class

Public Class Form74
    Inherits Form
End Class
