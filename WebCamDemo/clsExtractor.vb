' Wraps a Neurotec face extractor to find faces in a bitmap, report each face's eye positions and
' rectangle, and turn a face into a saved template byte array. FindFacesFromImage is the stateful
' path: it converts the image to an NImage plus an 8-bit grayscale copy, keeps both, and fills the
' face and detail arrays that the GetFaceDetailsByIndex overloads and
' GetTemplateFromFaceDetailsByIndex read by index, so it must run before them. The ExtractFrom
' overloads detect and extract in one call and dispose the images they create. Library errors are
' caught in most methods and reported through return values plus a LastError message.
Imports Neurotec.Biometrics
Imports System.Drawing.Drawing2D
Imports Neurotec.Devices

Imports Neurotec.Images
Imports Neurotec.Media

Public Class clsExtractor
    ' Extractor parameter ids
    Private Const PARAM_FACE_IOD As UShort = 10101
    ''' <summary>
    ''' Also written by the Confidence property setter, so the extractor's threshold follows
    ''' m_confidence after construction.
    ''' </summary>
    Private Const PARAM_FACE_CONFIDENCE_THRESHOLD As UShort = 10103
    Private Const PARAM_FACE_ROLL_ANGLE As UShort = 10105
    Private Const PARAM_FACE_QUALITY_THRESHOLD As UShort = 10350
    Private Const PARAM_DETECT_LIVENESS As UShort = 10402
    Private Const PARAM_DETECT_LIVENESS_THRESHOLD As UShort = 10403

    ''' <summary>
    ''' Single extractor per instance; every detection, extraction and parameter call in this class
    ''' goes through it.
    ''' </summary>
    Private m_extractor As Neurotec.Biometrics.NLExtractor
    Private m_errString As String


    ''' <summary>
    ''' Color NImage of the last image passed to FindFacesFromImage, kept until the next call so
    ''' GetTemplateFromFaceDetailsByIndex can check that a detection result is held.
    ''' </summary>
    Private m_faceFindNImage As Neurotec.Images.NImage
    ''' <summary>
    ''' Grayscale copy of that image; detection and ExtractUsingDetails both run on it, so it is
    ''' kept until the next FindFacesFromImage call or a detection failure.
    ''' </summary>
    Private m_grayImage As Neurotec.Images.NGrayscaleImage
    ''' <summary>
    ''' Faces from the last detection; its length is the face count and bounds every index check.
    ''' </summary>
    Private m_faces As Neurotec.Biometrics.NleFace()
    ''' <summary>
    ''' Feature details parallel to m_faces: entry i belongs to face i.
    ''' </summary>
    Private m_faceDetails As Neurotec.Biometrics.NleDetectionDetails()

    ''' <summary>
    ''' Copy of the confidence threshold last written to the extractor, returned by the Confidence
    ''' getter.
    ''' </summary>
    Private m_confidence As Double

    ''' <summary>
    ''' Creates the extractor and applies fixed parameter values; a failure while setting them is
    ''' shown in a message box, and the constructor still completes with whatever values were set
    ''' before the failure.
    ''' </summary>
    Public Sub New()
        m_extractor = New Neurotec.Biometrics.NLExtractor()
        m_errString = ""

        ' The 2 outputs of NLExtractor.DetectFaces() hold no face until one is found
        ReDim m_faces(-1)
        ' m_faces is now empty, so every index lookup fails until FindFacesFromImage runs;
        ' m_faceDetails gets a single default slot.
        ReDim m_faceDetails(0)

        '***************************  debug  *****************************************
        Dim debugStr As String
        ' Reads the extractor's current value of each parameter before the values below are
        ' applied.
        debugStr = "Iod:" + m_extractor.GetParameter(PARAM_FACE_IOD).ToString + ", "
        debugStr = debugStr + "roll: " + m_extractor.GetParameter(PARAM_FACE_ROLL_ANGLE).ToString + ", "
        debugStr = debugStr + "Liveness: " + m_extractor.GetParameter(PARAM_DETECT_LIVENESS).ToString + ", "
        debugStr = debugStr + "Live Threshold: " + m_extractor.GetParameter(PARAM_DETECT_LIVENESS_THRESHOLD).ToString + ", "
        debugStr = debugStr + "Conf Threshold: " + m_extractor.GetParameter(PARAM_FACE_CONFIDENCE_THRESHOLD).ToString + ", "
        debugStr = debugStr + "Qual Threshold: " + m_extractor.GetParameter(PARAM_FACE_QUALITY_THRESHOLD).ToString + ", "

        Try
            ' IOD is set to 20, the confidence threshold to 50, liveness on and its threshold to
            ' 99, each written with an explicit generic type: Integer for IOD, Double for the
            ' thresholds, Boolean for liveness.
            Dim i As Integer = 20
            m_extractor.SetParameter(Of Integer)(PARAM_FACE_IOD, i)

            ' Assigned before the call so the Confidence getter reports the same value the
            ' extractor received.
            m_confidence = 50
            m_extractor.SetParameter(Of Double)(PARAM_FACE_CONFIDENCE_THRESHOLD, m_confidence)

            m_extractor.SetParameter(Of Boolean)(PARAM_DETECT_LIVENESS, True)
            Dim d As Double = 99
            m_extractor.SetParameter(Of Double)(PARAM_DETECT_LIVENESS_THRESHOLD, d)

        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Each method overwrites this, so it must be read right after the call that failed.
    ''' </summary>
    Public Overridable ReadOnly Property LastError() As String
        Get
            Return m_errString
        End Get
    End Property

    '************************************************************************************
    ' This function is a synchronous way to extract all faces, 
    ' face details from an input image. 
    '************************************************************************************
    Public Function FindFacesFromImage(ByVal img As System.Drawing.Image) As Integer
        ' Returns the number of faces found, 0 when none, or -1 on any failure with the reason in
        ' LastError; for example, a frame with two faces leaves two entries in m_faces and returns
        ' 2.
        Dim index As Integer


        '' Release the Neurotec face find image (if any) when a new 
        '' image comes into the system
        If m_faceFindNImage IsNot Nothing Then
            ' Native buffers from the previous call are released here, so results from that call
            ' cannot be used after this point.
            m_faceFindNImage.Dispose()
            m_faceFindNImage = Nothing
        End If

        '' Release the Neurotec gray scale image (if any) when a new 
        '' image comes into the system
        If m_grayImage IsNot Nothing Then
            m_grayImage.Dispose()
            m_grayImage = Nothing
        End If


        '' Return value 
        Dim retVal As Integer = 0

        ' Results are reset before any step can fail, so a failed call never leaves faces from the
        ' previous image behind.
        ReDim m_faces(-1)
        ReDim m_faceDetails(0)

        m_errString = ""

        Try
            ' CType throws when img is not a Bitmap; that and any conversion failure are reported
            ' as an image processing error returning -1.
            m_faceFindNImage = NImage.FromBitmap(CType(img, Bitmap))
        Catch ex As System.Exception
            m_errString = "Image processing error: " + ex.Message.ToString()
            retVal = -1
            GoTo RETURN_POINT
        End Try

        '' Convert the images to gray scale
        Try
            ' Detection and later template extraction both use this 8-bit grayscale copy rather
            ' than the color image.
            m_grayImage = Neurotec.Images.NImage.FromImage(Neurotec.Images.NPixelFormat.Grayscale8U, 0, m_faceFindNImage)
        Catch ex As System.Exception
            m_errString = "Internal image processing error: " + ex.Message.ToString()
            retVal = -1
            GoTo RETURN_POINT
        End Try

        Try

            m_faces = m_extractor.DetectFaces(m_grayImage)

            ' The upper bound equals the face count, giving one slot more than there are faces:
            ' with 2 faces, slots 0 and 1 are filled below and slot 2 keeps its default.
            ReDim m_faceDetails(m_faces.Length)

            For index = 0 To m_faces.Length - 1
                ' Features are found per face from that face's region, in the same order as
                ' m_faces, so indices in both arrays line up.
                m_faceDetails(index) = m_extractor.DetectFacialFeatures(m_grayImage, m_faces(index))
            Next

        Catch ex As System.Exception
            ' The gray image and the faces are released here. GetTemplateFromFaceDetailsByIndex
            ' checks the gray image, so it reports no faces after this failure.
            m_grayImage.Dispose()
            m_grayImage = Nothing
            ReDim m_faces(-1)
            m_errString = "Face find error: " + ex.Message.ToString()
            retVal = -1
            GoTo RETURN_POINT
        End Try

        ' Reached only when detection and every feature lookup succeeded.
        retVal = m_faces.Length

RETURN_POINT:
        Return retVal

    End Function

    '************************************************************************************
    ' Obtains the eye data using the previously
    ' called FindFacesfromImage()
    '************************************************************************************
    Public Function GetFaceDetailsByIndex(ByVal index As Integer, _
                                          ByRef eyeX1 As Integer, ByRef eyeY1 As Integer, _
                                          ByRef eyeX2 As Integer, ByRef eyeY2 As Integer) As Boolean

        Dim retVal As Boolean = False

        ' Outputs are zeroed first, so a rejected index returns False with all four coordinates at
        ' 0.
        eyeX1 = 0
        eyeY1 = 0
        eyeX2 = 0
        eyeY2 = 0

        If m_faces Is Nothing Then
            retVal = False
            m_errString = "Face Index Out-Of-Range."
            GoTo RETURN_POINT
        End If

        ' Valid indices run from 0 to the face count minus 1; with 3 faces, both -1 and 3 are
        ' rejected.
        If index < 0 Or index > (m_faces.Length - 1) Then
            retVal = False
            m_errString = "Face Index Out-Of-Range."
            GoTo RETURN_POINT
        End If

        '' Return the eye data
        eyeX1 = m_faceDetails(index).Eyes.First.X
        ' First maps to the 1 outputs and Second to the 2 outputs without any reordering by
        ' position.
        eyeY1 = m_faceDetails(index).Eyes.First.Y
        eyeX2 = m_faceDetails(index).Eyes.Second.X
        eyeY2 = m_faceDetails(index).Eyes.Second.Y


        '' Update the return value
        retVal = True

RETURN_POINT:
        Return retVal

    End Function

    '************************************************************************************
    ' Obtains the face rectangle and eye data using the previously
    ' called FindFacesfromImage()
    '************************************************************************************
    Public Function GetFaceDetailsByIndex(ByVal index As Integer, _
                                          ByRef eyeX1 As Integer, ByRef eyeY1 As Integer, _
                                          ByRef eyeX2 As Integer, ByRef eyeY2 As Integer, _
                                          ByRef recTopX As Integer, ByRef rectopY As Integer, _
                                          ByRef recWidth As Integer, ByRef recHeight As Integer, _
                                          ByRef confidence As Double _
                                          ) As Boolean

        ' Same lookup as the four-coordinate overload, plus the face rectangle and its detection
        ' confidence taken from m_faces.
        Dim retVal As Boolean = False

        eyeX1 = 0
        eyeY1 = 0
        eyeX2 = 0
        eyeY2 = 0

        recTopX = 0
        rectopY = 0
        recWidth = 0
        recHeight = 0

        If m_faces Is Nothing Then
            retVal = False
            m_errString = "Face Index Out-Of-Range."
            GoTo RETURN_POINT
        End If

        If index < 0 Or index > (m_faces.Length - 1) Then
            retVal = False
            m_errString = "Face Index Out-Of-Range."
            GoTo RETURN_POINT
        End If

        '' Return the eye data
        eyeX1 = m_faceDetails(index).Eyes.First.X
        eyeY1 = m_faceDetails(index).Eyes.First.Y
        eyeX2 = m_faceDetails(index).Eyes.Second.X
        eyeY2 = m_faceDetails(index).Eyes.Second.Y

        recTopX = m_faces(index).Rectangle.X
        rectopY = m_faces(index).Rectangle.Y
        recWidth = m_faces(index).Rectangle.Width
        recHeight = m_faces(index).Rectangle.Height
        ' confidence is not reset at the start, so on a rejected index it keeps the caller's
        ' value.
        confidence = m_faces(index).Confidence

        '' Update the return value
        retVal = True

RETURN_POINT:
        Return retVal

    End Function

    '************************************************************************************
    ' Obtains the face rectangle and eye data using the previously
    ' called FindFacesfromImage()
    '************************************************************************************
    Public Function GetFaceDetailsByIndex(ByVal index As Integer, _
                                          ByRef eyeX1 As Integer, ByRef eyeY1 As Integer, _
                                          ByRef eyeX2 As Integer, ByRef eyeY2 As Integer, _
                                          ByRef recTopX As Integer, ByRef rectopY As Integer, _
                                          ByRef recWidth As Integer, ByRef recHeight As Integer _
                                          ) As Boolean

        ' Same as the previous overload without the confidence output.
        Dim retVal As Boolean = False

        eyeX1 = 0
        eyeY1 = 0
        eyeX2 = 0
        eyeY2 = 0

        recTopX = 0
        rectopY = 0
        recWidth = 0
        recHeight = 0

        If m_faces Is Nothing Then
            retVal = False
            m_errString = "Face Index Out-Of-Range."
            GoTo RETURN_POINT
        End If

        If index < 0 Or index > (m_faces.Length - 1) Then
            retVal = False
            m_errString = "Face Index Out-Of-Range."
            GoTo RETURN_POINT
        End If

        '' Return the eye data
        eyeX1 = m_faceDetails(index).Eyes.First.X
        eyeY1 = m_faceDetails(index).Eyes.First.Y
        eyeX2 = m_faceDetails(index).Eyes.Second.X
        eyeY2 = m_faceDetails(index).Eyes.Second.Y

        recTopX = m_faces(index).Rectangle.X
        rectopY = m_faces(index).Rectangle.Y
        recWidth = m_faces(index).Rectangle.Width
        recHeight = m_faces(index).Rectangle.Height

        '' Update the return value
        retVal = True

RETURN_POINT:
        Return retVal

    End Function

    ''' <summary>
    ''' Wraps the bitmap in a temporary NImage, delegates to ExtractFromNImage and drops the eye and
    ''' rectangle outputs; if the bitmap conversion fails it returns False without touching template
    ''' or templateSize.
    ''' </summary>
    Public Function ExtractFromImage(ByVal img As System.Drawing.Image, ByRef template As Byte(), ByRef templateSize As Integer) As Boolean
        Dim templNImage As Neurotec.Images.NImage
        Dim retVal As Boolean

        Dim eyeX1 As Integer, eyeX2 As Integer, eyeY1 As Integer, eyeY2 As Integer, rectopX As Integer, rectopY As Integer, recWidth As Integer, recHeight As Integer

        m_errString = ""

        Try
            templNImage = Neurotec.Images.NImage.FromBitmap(CType(img, Bitmap))
        Catch ex As System.Exception
            m_errString = "Image processing error: " + ex.Message.ToString()
            GoTo RETURN_POINT
        End Try

        retVal = ExtractFromNImage(templNImage, template, templateSize, eyeX1, eyeY1, eyeX2, eyeY2, rectopX, rectopY, recWidth, recHeight)

        ' The temporary NImage is released here because ExtractFromNImage disposes only its own
        ' grayscale copy, not its input.
        templNImage.Dispose()


RETURN_POINT:
        Return retVal

    End Function

    ''' <summary>
    ''' Like the shorter overload, but the eye and rectangle outputs are passed through to the
    ''' caller.
    ''' </summary>
    Public Function ExtractFromImage(ByVal img As System.Drawing.Image, ByRef template As Byte(), ByRef templateSize As Integer, _
                                     ByRef eyeX1 As Integer, ByRef eyeY1 As Integer, _
                                     ByRef eyeX2 As Integer, ByRef eyeY2 As Integer, _
                                     ByRef recTopX As Integer, ByRef rectopY As Integer, _
                                     ByRef recWidth As Integer, ByRef recHeight As Integer) As Boolean

        Dim retVal As Boolean = False
      
        Dim templNImage As Neurotec.Images.NImage

        m_errString = ""

        Try
            templNImage = Neurotec.Images.NImage.FromBitmap(CType(img, Bitmap))
        Catch ex As System.Exception
            m_errString = "Image processing error: " + ex.Message.ToString()
            GoTo RETURN_POINT
        End Try

        retVal = ExtractFromNImage(templNImage, template, templateSize, eyeX1, eyeY1, eyeX2, eyeY2, recTopX, rectopY, recWidth, recHeight)

        templNImage.Dispose()


RETURN_POINT:
        Return retVal

    End Function

    ''' <summary>
    ''' For callers that already hold an NImage; the geometry outputs go into locals and are
    ''' discarded.
    ''' </summary>
    Public Function ExtractFromNImage(ByVal img As Neurotec.Images.NImage, ByRef template As Byte(), ByRef templateSize As Integer) As Boolean


        Dim retVal As Boolean = False
        Dim eyeX1 As Integer, eyeX2 As Integer, eyeY1 As Integer, eyeY2 As Integer, rectopX As Integer, rectopY As Integer, recWidth As Integer, recHeight As Integer

        retVal = ExtractFromNImage(img, template, templateSize, eyeX1, eyeY1, eyeX2, eyeY2, rectopX, rectopY, recWidth, recHeight)

        Return retVal


    End Function

    ''' <summary>
    ''' Runs detection and extraction in one NLExtractor.Extract call on a grayscale copy of img,
    ''' saves the template to bytes and reports the eyes and face rectangle from the returned
    ''' details. On failure template is a one-element array with templateSize 0, so callers should
    ''' rely on templateSize or the return value, not template.Length.
    ''' </summary>
    Public Function ExtractFromNImage(ByVal img As Neurotec.Images.NImage, ByRef template As Byte(), ByRef templateSize As Integer, _
                                      ByRef eyeX1 As Integer, ByRef eyeY1 As Integer, _
                                      ByRef eyeX2 As Integer, ByRef eyeY2 As Integer, _
                                      ByRef recTopX As Integer, ByRef rectopY As Integer, _
                                      ByRef recWidth As Integer, ByRef recHeight As Integer) As Boolean

        Dim grayNImage As Neurotec.Images.NGrayscaleImage
        Dim retVal As Boolean = False
        Dim status As Neurotec.Biometrics.NleExtractionStatus
        Dim details As Neurotec.Biometrics.NleDetectionDetails
        Dim extrTemplate As Neurotec.Biometrics.NLTemplate


        ReDim template(0)
        templateSize = 0

        eyeX1 = 0
        eyeY1 = 0
        eyeX2 = 0
        eyeY2 = 0

        recTopX = 0
        rectopY = 0
        recWidth = 0
        recHeight = 0

        m_errString = ""

        '' Convert the images to gray scale
        Try
            ' img stays owned by the caller; only this grayscale copy is disposed in this method.
            grayNImage = Neurotec.Images.NImage.FromImage(Neurotec.Images.NPixelFormat.Grayscale8U, 0, img)
        Catch ex As System.Exception
            m_errString = "Internal image processing error: " + ex.Message.ToString()
            GoTo RETURN_POINT
        End Try


        Try
            ' Extract fills details and status through its ByRef arguments alongside the returned
            ' template.
            extrTemplate = m_extractor.Extract(grayNImage, details, status)
            ' Save serializes the template to bytes, which are what the caller receives, and
            ' templateSize is set to their count.
            template = CType(extrTemplate.Save(), Byte())

            templateSize = template.Length

            eyeX1 = details.Eyes.First.X
            eyeY1 = details.Eyes.First.Y
            eyeX2 = details.Eyes.Second.X
            eyeY2 = details.Eyes.Second.Y

            recTopX = details.Face.Rectangle.X
            rectopY = details.Face.Rectangle.Y
            recWidth = details.Face.Rectangle.Width
            recHeight = details.Face.Rectangle.Height


            ' The native template is disposed on both the success and the exception path.
            extrTemplate.Dispose()

        Catch ex As System.Exception
            m_errString = "Template extraction error: " + ex.Message.ToString()
            If extrTemplate IsNot Nothing Then extrTemplate.Dispose()
            grayNImage.Dispose()
            GoTo RETURN_POINT
        End Try

        grayNImage.Dispose()

        m_errString = ""
        retVal = True

RETURN_POINT:
        Return retVal


    End Function


    ''' <summary>
    ''' Builds a template for one face from the last FindFacesFromImage call, reusing the stored
    ''' grayscale image and feature details instead of detecting again. Returns False with a
    ''' LastError message when no detection result is held, the index is out of range or the face
    ''' has no eyes; otherwise returns True once ExtractUsingDetails finishes without an exception.
    ''' </summary>
    Public Function GetTemplateFromFaceDetailsByIndex(ByVal index As Integer, ByRef template As Byte(), ByRef templateSize As Integer) As Boolean
        Dim retVal As Boolean
        Dim extrTemplate As Neurotec.Biometrics.NLTemplate
        Dim status As Neurotec.Biometrics.NleExtractionStatus

        ' Same defaults as ExtractFromNImage: a one-element array and size 0.
        ReDim template(0)
        templateSize = 0

        '' Do we have the Gray Scale image ?
        If m_grayImage Is Nothing Then
            ' m_grayImage is Nothing before the first detection, after an image conversion failure
            ' and after a detection failure, so each case reads as no faces.
            m_errString = "No faces were found"
            retVal = False
            GoTo RETURN_POINT
        End If

        '' Do we have the Face Find image ?
        If m_faceFindNImage Is Nothing Then
            m_errString = "No faces were found"
            retVal = False
            GoTo RETURN_POINT
        End If

        '' Is there a face ?
        If m_faces.Length < 1 Then
            m_errString = "No faces were found"
            retVal = False
            GoTo RETURN_POINT
        End If


        If index < 0 Or index > (m_faces.Length - 1) Then
            retVal = False
            m_errString = "Face Index Out-Of-Range."
            GoTo RETURN_POINT
        End If


        '' make sure the face details contain both eyes ?
        '' If not, the extraction will definitely fail
        If m_faceDetails(index).EyesAvailable = False Then
            ' Checked before extraction so a face missing its eyes gets its own message.
            retVal = False
            m_errString = "No eyes were found."
            GoTo RETURN_POINT
        End If

        Try

            extrTemplate = m_extractor.ExtractUsingDetails(m_grayImage, m_faceDetails(index), status)

            ' Only a TemplateCreated status fills the outputs; any other status still returns True
            ' with templateSize 0, so callers must test templateSize too.
            If status = Neurotec.Biometrics.NleExtractionStatus.TemplateCreated Then
                template = CType(extrTemplate.Save(), Byte())
                templateSize = template.Length
                extrTemplate.Dispose()
            End If

            retVal = True

        Catch ex As System.Exception
            ' Unlike the other methods, the exception text is not added to this message.
            m_errString = "ExtractUsingDetails() Error."
            retVal = False
        End Try


RETURN_POINT:
        Return retVal

    End Function

    '************************************************************************************
    ' Obtains the confidence value.  Should be between 0..100
    '************************************************************************************
    Public Overridable Property Confidence() As Double
        Get
            Return m_confidence
        End Get
        Set(ByVal value As Double)
            m_confidence = value
            ' The new value reaches the extractor at once and applies to the next detection or
            ' extraction call.
            m_extractor.SetParameter(Of Double)(PARAM_FACE_CONFIDENCE_THRESHOLD, m_confidence)
        End Set

    End Property

End Class
