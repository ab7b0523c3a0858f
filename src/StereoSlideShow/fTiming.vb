' Declares the class fTiming, which has no members of its own.
Namespace StereoSlideShow
Public Class fTiming

End Class
End Namespace
