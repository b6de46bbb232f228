' Stand-in for Telerik UI for ASP.NET AJAX, which no registry serves: only the controls the page declares.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace Telerik.Web.UI
    Public Class RadComboBox
        Inherits DropDownList
    End Class

    Public Class RadScriptManager
        Inherits Control
    End Class

    Public Class RadAjaxManager
        Inherits Control
    End Class

    Public Class RadTabStrip
        Inherits Control
    End Class

    Public Class RadMultiPage
        Inherits Control
    End Class

    Public Class RadPageView
        Inherits Control
    End Class
End Namespace
