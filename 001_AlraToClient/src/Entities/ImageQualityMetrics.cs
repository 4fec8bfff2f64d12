/*
 * Quality result for one eye image: usable iris area, a score and a pass flag. QualityOk is stored
 * as given and is not derived from the score.
 */
namespace AlraTo.Client.Entities
{
    public class ImageQualityMetrics
    {
        public ImageQualityMetrics(double usableIrisArea, double qualityScore, bool qualityOk)
        {
            this.UsableIrisArea = usableIrisArea;
            this.QualityScore = qualityScore;
            this.QualityOk = qualityOk;
        }

        public double UsableIrisArea { get; set; }
        public double QualityScore { get; set; }
        public bool QualityOk { get; set; }
    }
}
