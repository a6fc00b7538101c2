Option Strict On
Option Explicit On


Partial Public Class MapToSchool

    '''<summary>
    '''MapHeader control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MapHeader As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''FromGPS control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents FromGPS As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''ToGPS control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ToGPS As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''MapLink control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents MapLink As Global.System.Web.UI.WebControls.HyperLink
End Class
