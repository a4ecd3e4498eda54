Namespace MUGLiveScan
    ''' <summary>
    ''' Numbered 1 to 10 from the right thumb to the left little finger, the order of the scanner's
    ''' capture slots.
    ''' </summary>
    Public Enum Fingers
        RFThumb = 1
        RFIndex = 2
        RFMiddle = 3
        RFRing = 4
        RFPinky = 5
        LFThumb = 6
        LFIndex = 7
        LFMiddle = 8
        LFRing = 9
        LFPinky = 10
    End Enum
End Namespace
