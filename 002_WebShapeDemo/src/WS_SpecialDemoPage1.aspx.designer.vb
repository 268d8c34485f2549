Option Strict On
Option Explicit On

Partial Public Class WebForm2

    '''<summary>
    '''WebShape1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents WebShape1 As ZalveRix.GraphicalObjects.WebShape

End Class
