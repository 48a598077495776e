''' <summary>
''' Every control on this form is created and placed by its designer part.
''' </summary>
Public Class frm_choose_instant_video

End Class
