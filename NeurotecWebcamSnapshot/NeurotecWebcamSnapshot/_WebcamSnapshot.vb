Namespace NeurotecWebcamSnapshot
''' <summary>
''' The late-bound (IDispatch) face of clsNeurotecWebcamSnapshot, through which its COM clients reach it.
''' </summary>
<Runtime.InteropServices.ComVisible(True)>
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDispatch)>
Public Class _WebcamSnapshot
End Class
End Namespace
