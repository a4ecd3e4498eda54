// Stand-in for the Neurotec SDK (not available here): only what NeurotecWebcamSnapshot and WebCamDemo call.
// The face engine is not rebuilt: NLExtractor keeps the parameters it is given,
// and its detection finds no face, so it never creates a template.
using System.Collections.Generic;
using System.Drawing;
using Neurotec.Images;

namespace Neurotec.Biometrics
{
    // The ids WebCamDemo names in its own PARAM_ constants.
    public enum NleParameterId : ushort
    {
        MinimalInterOcularDistance = 10101,
        ConfidenceThreshold = 10103,
        MaximalRoll = 10105,
        QualityThreshold = 10350,
        UseLiveness = 10402,
        LivenessThreshold = 10403
    }

    public enum NleExtractionStatus { TemplateCreated = 1 }

    public struct NleFace
    {
        public Rectangle Rectangle;
        public double Confidence;
    }

    public struct NleEyes
    {
        public Point First;
        public Point Second;
    }

    public struct NleDetectionDetails
    {
        public NleFace Face;
        public NleEyes Eyes;
        public bool EyesAvailable;
    }

    public abstract class NLTemplate
    {
        public abstract byte[] Save();
        public abstract void Dispose();
    }

    public class NLExtractor
    {
        private readonly Dictionary<ushort, object> parameters = new Dictionary<ushort, object>();

        // A parameter never given reads as 0.
        public object GetParameter(ushort parameterId)
        {
            object value;
            return parameters.TryGetValue(parameterId, out value) ? value : 0;
        }

        public void SetParameter<T>(ushort parameterId, T value)
        {
            parameters[parameterId] = value;
        }

        public NleFace[] DetectFaces(NGrayscaleImage image)
        {
            return new NleFace[0];
        }

        public NleDetectionDetails DetectFacialFeatures(NGrayscaleImage image, NleFace face)
        {
            return new NleDetectionDetails();
        }

        public NLTemplate Extract(NGrayscaleImage image, out NleDetectionDetails details, out NleExtractionStatus status)
        {
            details = new NleDetectionDetails();
            status = 0;
            return null;
        }

        public NLTemplate ExtractUsingDetails(NGrayscaleImage image, NleDetectionDetails details, out NleExtractionStatus status)
        {
            status = 0;
            return null;
        }
    }
}
