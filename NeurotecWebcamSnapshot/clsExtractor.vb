Imports Neurotec.Biometrics
Imports Neurotec.Images

''' <summary>
''' FindFacesFromImage fills per-image state: the source image, its grayscale copy, faces and
''' details. The GetFaceDetailsByIndex and GetTemplateFromFaceDetailsByIndex methods read that state
''' until the next call.
''' </summary>
Public Class clsExtractor
    'A Face Finder and Template Extractor
    'Given an image (bitmap) detect faces and then extract eyes, or an ISO template
    '----------------------------------------------------------------------------------
    'Properties:
    '   - LastError as String
    '   - Confidence as double - minimum acceptable (0 to 100)
    'Methods:
    '   - FindFacesFromImage(img as system.drawing.image) as int
    '       Resets m_faces and m_faceDetails
    '       Returns number of faces found
    '   - GetFaceDetailsByIndex(index as int, ref eyeX1 as int, ref eyeY1 as int, ref eyeX2 as int, ref eyeY2 as int, [ref recTopX as int,
    '                                   ref rectopY as int, ref recWidth as int, ref recHeight as int, [ref confidence as double]] ) as boolean
    '       Returns the eye coordinates for the given face index
    '       -recTop,, are optional
    '       -if confidence requested, recHeight must be requested
    '       -referencing info: Width (aka eyeDistance) = x2 - x1
    '                       :   Height(aka eyeYphelia) = y2 - y1
    '                       : Height(bounding) = rec.height - Eyes.First.y
    '   - ExtractFromImage(img as system.drawing.image, 
    '                           ref template() as byte, ref templateSize as int, 
    '                           [ref eyeX1 as int, ref eyeY1 as int, 
    '                           ref eyeX2 as int, ref eyeY2 as int, 
    '                           ref recTopX as int, ref rectopY as int, ref recWidth as int, ref recHeight as int] ) as boolean
    '       return template and size of template and (optionally) 
    '       return eye coordinates and face box layed over the image
    '   - ExtractFromNImage(img as Neurotec.Images.NImage, 
    '                           ref template() as byte, ref templateSize as int, 
    '                           [ref eyeX1 as int, ref eyeY1 as int, ref eyeX2 as int, ref eyeY2 as int,
    '                           ref recTopX as int, ref rectopY as int, ref recWidth as int, ref recHeight as int]) as boolean
    '       return template and size of template and (optionally) 
    '       return eye coordinates and face box layed over the image
    '  - GetTemplateFromFaceDetailsByIndex(index as int, ref template() as byte, ref templateSize as int) as boolean
    '       Assumes the user has already called FindFacesFromImage; otherwise an error is thrown
    '       Returns the template based on the face details of the face as indexed
    '       Note: if an error occurs, it may be because Nuerotechnology's face finder may throw an error on a bad faceDetail extraction
    '       Note: There is no "GetTemplateFromFaceDetailsByIndex(index as int, ref template() as byte, ref templateSize as int, confidence as double) "
    '             It would not distinguish between "bad" templates, or "marginal" templates
    Private m_extractor As NLExtractor
    Private m_errString As String = ""
    Private m_faceFindNImage As Neurotec.Images.NImage
    Private m_grayImage As NGrayscaleImage
    Private m_faces(0) As NleFace
    Private m_faceDetails(0) As NleDetectionDetails
    Private m_confidence As Double 'min confidence required to return  eye centers

    Public Sub New()
        m_extractor = New NLExtractor
        m_faces = New NleFace() {}
        m_faceDetails = New NleDetectionDetails(0) {}
        Dim str As String = "Iod:" & m_extractor.GetParameter(NleParameterId.MinimalInterOcularDistance).ToString & ", "
        str += "roll: " & m_extractor.GetParameter(NleParameterId.MaximalRoll).ToString & ", "
        str += "Liveness: " & m_extractor.GetParameter(NleParameterId.UseLiveness).ToString & ", "
        str += "Live Threshold: " & m_extractor.GetParameter(NleParameterId.LivenessThreshold).ToString & ", "
        str += "Conf Threshold: " & m_extractor.GetParameter(NleParameterId.ConfidenceThreshold).ToString & ", "
        str += "Qual Threshold: " & m_extractor.GetParameter(NleParameterId.QualityThreshold).ToString & ", "
        Try
            Dim minimalIOD As Integer = 20

            m_extractor.SetParameter(NleParameterId.MinimalInterOcularDistance, minimalIOD)
            ' The value is stored as well as pushed, so the Confidence getter reports what the
            ' extractor was given. The setter keeps the two in step the same way.
            m_confidence = 50
            m_extractor.SetParameter(NleParameterId.ConfidenceThreshold, m_confidence)
            m_extractor.SetParameter(NleParameterId.UseLiveness, True)

            Dim livenessThreshold As Double = 99
            m_extractor.SetParameter(NleParameterId.LivenessThreshold, livenessThreshold)

        Catch ex As Exception
            ' A failure skips the SetParameter calls after it, which keep their earlier values.
            ' Construction still completes.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Overridable ReadOnly Property LastError() As String
        Get
            Return (m_errString)
        End Get
    End Property
    Public Overridable Property Confidence As Double
        Get
            Return (m_confidence)
        End Get
        Set(ByVal value As Double)
            m_confidence = value
            m_extractor.SetParameter(NleParameterId.ConfidenceThreshold, m_confidence)
        End Set
    End Property
    Public Function FindFacesFromImage(ByVal img As System.Drawing.Image) As Integer
        'Return from -1 on errors
        '   0 for no faces founds
        '   +N for N faces found
        'All data members are updated
        If m_faceFindNImage IsNot Nothing Then
            m_faceFindNImage.Dispose()
            m_faceFindNImage = Nothing
        End If
        If m_grayImage IsNot Nothing Then
            m_grayImage.Dispose()
            m_grayImage = Nothing
        End If
        Dim numFaces As Integer = 0
        ' Results from the previous image are discarded before any step that can fail.
        m_faces = New NleFace() {}
        m_faceDetails = New NleDetectionDetails(0) {}
        m_errString = ""
        Try
            m_faceFindNImage = Neurotec.Images.NImage.FromBitmap(img)
        Catch ex As Exception
            m_errString = "Image processing error: " & ex.Message.ToString
            Return (-1)
        End Try
        Try
            ' Detection and feature finding run on an 8-bit grayscale copy of the image.
            m_grayImage = NImage.FromImage(NPixelFormat.Grayscale8U, 0, m_faceFindNImage)
        Catch ex As Exception
            m_errString = "Internal image processing error: " & ex.Message.ToString
            Return (-1)
        End Try
        Try
            m_faces = m_extractor.DetectFaces(m_grayImage)
            ' ReDim takes the upper bound, so this gives Length + 1 slots. Only 0 to Length - 1
            ' are filled, which keeps each index aligned with m_faces. For example, 2 faces give 3
            ' slots, and slots 0 and 1 are filled.
            ReDim m_faceDetails(m_faces.Length)
            For f As Integer = 0 To m_faces.Length - 1
                m_faceDetails(f) = m_extractor.DetectFacialFeatures(m_grayImage, m_faces(f))
            Next f

        Catch ex As Exception
            ' The gray image and the faces are dropped on a detection failure.
            ' GetTemplateFromFaceDetailsByIndex then reports no faces, because it checks
            ' m_grayImage first.
            m_grayImage.Dispose()
            m_grayImage = Nothing
            m_faces = New NleFace() {}
            m_errString = "Face find error: " & ex.Message.ToString
            Return (-1)
        End Try
        numFaces = m_faces.Length
        If numFaces < 0 Then
            numFaces = 0
        End If
        Return (numFaces)
    End Function
    ''' <summary>
    ''' The outputs are zeroed first, so a False return leaves all eye coordinates at 0. Callers
    ''' such as the snapshot class treat 0 as "no eye".
    ''' </summary>
    Public Function GetFaceDetailsByIndex(ByVal index As Integer, ByRef eyeX1 As Integer, ByRef eyeY1 As Integer,
                                          ByRef eyeX2 As Integer, ByRef eyeY2 As Integer) As Boolean
        'Assume that the user has called FindFacesFromImage
        'Returns the eye location of the given face Index
        GetFaceDetailsByIndex = False
        eyeX1 = 0
        eyeY1 = 0
        eyeX2 = 0
        eyeY2 = 0
        'check
        If m_faces Is Nothing Then
            'error not yet found faces
            GetFaceDetailsByIndex = (False)
            m_errString = "Face Index Out-Of-Range."
            Return (False)
        End If
        ' The valid range is 0 to Length - 1. For example, 3 faces allow indexes 0, 1 and 2.
        If (index < 0) Or (index > m_faces.Length - 1) Then
            GetFaceDetailsByIndex = (False)
            m_errString = "Face Index Out-Of-Range."
            Return (False)
        End If
        'Assume: image, face[index] and m_facesDetails points are all valid
        eyeX1 = m_faceDetails(index).Eyes.First.X
        eyeY1 = m_faceDetails(index).Eyes.First.Y
        eyeX2 = m_faceDetails(index).Eyes.Second.X
        eyeY2 = m_faceDetails(index).Eyes.Second.Y
        GetFaceDetailsByIndex = True
    End Function
    ''' <summary>
    ''' The rectangle and confidence come from the detected face (m_faces), not from the feature
    ''' details.
    ''' </summary>
    Public Function GetFaceDetailsByIndex(ByVal index As Integer, ByRef eyeX1 As Integer, ByRef eyeY1 As Integer,
                                          ByRef eyeX2 As Integer, ByRef eyeY2 As Integer,
                                          ByRef recTopX As Integer, ByRef rectopY As Integer, ByRef recWidth As Integer, ByRef recHeight As Integer,
                                          ByRef confidence As Double) As Boolean
        'Assume that the user has called FindFacesFromImage
        'Returns the eye location of the given face Index
        GetFaceDetailsByIndex = False
        eyeX1 = 0
        eyeY1 = 0
        eyeX2 = 0
        eyeY2 = 0
        recTopX = 0
        rectopY = 0
        recWidth = 0
        recHeight = 0
        'check
        If m_faces Is Nothing Then
            'error not yet found faces
            GetFaceDetailsByIndex = (False)
            m_errString = "Face Index Out-Of-Range."
            Return (False)
        End If
        If (index < 0) Or (index > m_faces.Length - 1) Then
            GetFaceDetailsByIndex = (False)
            m_errString = "Face Index Out-Of-Range."
            Return (False)
        End If
        'Assume: image, face[index] and m_facesDetails points are all valid
        eyeX1 = m_faceDetails(index).Eyes.First.X
        eyeY1 = m_faceDetails(index).Eyes.First.Y
        eyeX2 = m_faceDetails(index).Eyes.Second.X
        eyeY2 = m_faceDetails(index).Eyes.Second.Y
        recTopX = m_faces(index).Rectangle.X
        rectopY = m_faces(index).Rectangle.Y
        recWidth = m_faces(index).Rectangle.Width
        recHeight = m_faces(index).Rectangle.Height
        ' This is the face detection confidence, not a per-eye value.
        confidence = m_faces(index).Confidence
        Return (True)
    End Function
    ''' <summary>
    ''' This is the same as the overload above, without the confidence output.
    ''' </summary>
    Public Function GetFaceDetailsByIndex(ByVal index As Integer, ByRef eyeX1 As Integer, ByRef eyeY1 As Integer,
                                          ByRef eyeX2 As Integer, ByRef eyeY2 As Integer,
                                          ByRef recTopX As Integer, ByRef rectopY As Integer, ByRef recWidth As Integer, ByRef recHeight As Integer) As Boolean
        'Assume that the user has called FindFacesFromImage
        'Returns the eye location of the given face Index
        GetFaceDetailsByIndex = False
        eyeX1 = 0
        eyeY1 = 0
        eyeX2 = 0
        eyeY2 = 0
        recTopX = 0
        rectopY = 0
        recWidth = 0
        recHeight = 0
        'check
        If m_faces Is Nothing Then
            'error not yet found faces
            GetFaceDetailsByIndex = (False)
            m_errString = "Face Index Out-Of-Range."
            Return (False)
        End If
        If (index < 0) Or (index > m_faces.Length - 1) Then
            GetFaceDetailsByIndex = (False)
            m_errString = "Face Index Out-Of-Range."
            Return (False)
        End If
        'Assume: image, face[index] and m_facesDetails points are all valid
        eyeX1 = m_faceDetails(index).Eyes.First.X
        eyeY1 = m_faceDetails(index).Eyes.First.Y
        eyeX2 = m_faceDetails(index).Eyes.Second.X
        eyeY2 = m_faceDetails(index).Eyes.Second.Y
        recTopX = m_faces(index).Rectangle.X
        rectopY = m_faces(index).Rectangle.Y
        recWidth = m_faces(index).Rectangle.Width
        recHeight = m_faces(index).Rectangle.Height
        Return (True)
    End Function

    ''' <summary>
    ''' This convenience overload discards the eye and face box outputs. It disposes the NImage it
    ''' creates once extraction returns.
    ''' </summary>
    Public Function ExtractFromImage(ByVal img As System.Drawing.Image,
                             ByRef template() As Byte, ByRef templateSize As Integer) As Boolean
        'Extract an ISO template from the given image; return the template and size
        Dim eyeX1, eyeX2, eyeY1, eyeY2 As Integer
        Dim recTopX, recTopY, recWidth, recHeight As Integer
        m_errString = ""
        Dim ngImage As Neurotec.Images.NImage
        Try
            ngImage = Neurotec.Images.NImage.FromBitmap(img)
        Catch ex As Exception
            m_errString = "Image processing error: " & ex.Message.ToString
            Return (False)
        End Try
        ' ExtractFromNImage catches its own exceptions, so the Dispose below is reached on both
        ' success and failure.
        ExtractFromImage = ExtractFromNImage(ngImage, template, templateSize, eyeX1, eyeY1, eyeX2, eyeY2, recTopX, recTopY, recWidth, recHeight)
        ngImage.Dispose()
        Return (ExtractFromImage)
    End Function
    Public Function ExtractFromImage(ByVal img As System.Drawing.Image,
                            ByRef template() As Byte, ByRef templateSize As Integer,
                            ByRef eyeX1 As Integer, ByRef eyeY1 As Integer,
                            ByRef eyeX2 As Integer, ByRef eyeY2 As Integer,
                            ByRef recTopX As Integer, ByRef rectopY As Integer, ByRef recWidth As Integer, ByRef recHeight As Integer) As Boolean
        'Extract an ISO template from the given image; return the template and size
        'AND
        'Extract relevant eye and face capture data from the given image
        ExtractFromImage = False
        m_errString = ""
        Dim ngImage As Neurotec.Images.NImage
        Try
            ngImage = Neurotec.Images.NImage.FromBitmap(img)
        Catch ex As Exception
            m_errString = "Image processing error: " & ex.Message.ToString
            Return (False)
        End Try
        ExtractFromImage = ExtractFromNImage(ngImage, template, templateSize, eyeX1, eyeY1, eyeX2, eyeY2, recTopX, rectopY, recWidth, recHeight)
        ngImage.Dispose()
        Return (ExtractFromImage)
    End Function
    ''' <summary>
    ''' This overload discards the eye and face box outputs of the full overload.
    ''' </summary>
    Public Function ExtractFromNImage(ByVal img As Neurotec.Images.NImage,
                             ByRef template() As Byte, ByRef templateSize As Integer) As Boolean
        Dim eyeX1, eyeX2, eyeY1, eyeY2 As Integer
        Dim recTopX, recTopY, recWidth, recHeight As Integer
        ExtractFromNImage = False
        ExtractFromNImage = ExtractFromNImage(img, template, templateSize,
                                              eyeX1, eyeY1, eyeX2, eyeY2,
                                              recTopX, recTopY, recWidth, recHeight)
    End Function
    Public Function ExtractFromNImage(ByVal img As Neurotec.Images.NImage,
                         ByRef template() As Byte, ByRef templateSize As Integer,
                         ByRef eyeX1 As Integer, ByRef eyeY1 As Integer,
                         ByRef eyeX2 As Integer, ByRef eyeY2 As Integer,
                         ByRef recTopX As Integer, ByRef rectopY As Integer, ByRef recWidth As Integer, ByRef recHeight As Integer) As Boolean
        'Extract an ISO template from the given image; return the template and size.
        'AND
        'Extract relevant eye and face capture data from the given image
        ExtractFromNImage = False
        ' Every output is reset before any work. A False return therefore leaves a one-byte
        ' template, size 0 and all coordinates 0. templateSize is the length to trust, not
        ' template.Length.
        template = New Byte(0) {}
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
        Dim extractionStatus As NleExtractionStatus
        Dim nleDetails As NleDetectionDetails
        Dim gImage As NGrayscaleImage
        Dim nlTemplate As NLTemplate
        Try
            gImage = NImage.FromImage(NPixelFormat.Grayscale8U, 0, img)
        Catch ex As Exception
            m_errString = "Internal image processing error: " & ex.Message.ToString
            Return (False)
        End Try
        Try
            ' Detection and extraction happen in one call, and nleDetails and extractionStatus are
            ' filled by it. This does not touch the state left by FindFacesFromImage.
            nlTemplate = m_extractor.Extract(gImage, nleDetails, extractionStatus)
            template = CType(nlTemplate.Save(), Byte())
            templateSize = template.Length
            eyeX1 = nleDetails.Eyes.First.X
            eyeY1 = nleDetails.Eyes.First.Y
            eyeX2 = nleDetails.Eyes.Second.X
            eyeY2 = nleDetails.Eyes.Second.Y
            recTopX = nleDetails.Face.Rectangle.X
            rectopY = nleDetails.Face.Rectangle.Y
            recWidth = nleDetails.Face.Rectangle.Width
            recHeight = nleDetails.Face.Rectangle.Height
            nlTemplate.Dispose()
        Catch ex As Exception
            m_errString = "Template extraction error: " & ex.Message.ToString
            If nlTemplate IsNot Nothing Then nlTemplate.Dispose()
            gImage.Dispose()
            Return (False)
        End Try
        gImage.Dispose()
        m_errString = ""
        Return (True)
    End Function
    ''' <summary>
    ''' The template comes from the grayscale image kept by the last FindFacesFromImage. It always
    ''' belongs to that image, whatever image was passed to any other method since.
    ''' </summary>
    Public Function GetTemplateFromFaceDetailsByIndex(ByVal index As Integer,
                                                      ByRef template() As Byte, ByRef templateSize As Integer) As Boolean
        'Assume that the user has called FindFacesFromImage
        'Assume that the user has called FindFacesFromImage; otherwise an error is thrown
        'Returns the template based on the face details of the face as indexed
        template = New Byte(0) {}
        templateSize = 0
        Dim extractionStatus As NleExtractionStatus
        If m_grayImage Is Nothing Then
            m_errString = "No faces were found"
            Return (False)
        End If
        If m_faceFindNImage Is Nothing Then
            m_errString = "No faces were found"
            Return (False)
        End If
        ' Checks for an empty face list before the index check, so the error text reads as no
        ' faces rather than a bad index.
        If m_faces.Length < 1 Then
            m_errString = "No faces were found"
            Return (False)
        End If
        If index < 0 Or index > m_faces.Length - 1 Then
            'No Faces Were Yet Found, or index is out of range
            GetTemplateFromFaceDetailsByIndex = (False)
            m_errString = "Face Index Out-Of-Range."
            Return (False)
        End If
        ' ExtractUsingDetails works from the stored eye positions, so faces without them are
        ' refused here.
        If m_faceDetails(index).EyesAvailable = False Then
            GetTemplateFromFaceDetailsByIndex = (False)
            m_errString = "No eyes were found."
            Return (False)
        End If
        Dim tmp As Neurotec.Biometrics.NLTemplate
        Try
            tmp = m_extractor.ExtractUsingDetails(m_grayImage, m_faceDetails(index), extractionStatus)
            If extractionStatus = NleExtractionStatus.TemplateCreated Then
                template = CType(tmp.Save(), Byte())
                templateSize = template.Length
                tmp.Dispose()
            End If
            ' True is also returned when the status is not TemplateCreated. In that case
            ' templateSize stays 0, so callers must check templateSize as well as the result.
            Return (True)
        Catch ex As Exception
            m_errString = "ExtractUsingDetails() Error."
            Return (False)
        End Try
    End Function
End Class
