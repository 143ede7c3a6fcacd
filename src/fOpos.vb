''' <summary>
''' Declares a form class that adds no members of its own to Form.
''' </summary>
Friend Class fOpos
	Inherits System.Windows.Forms.Form
	
End Class
