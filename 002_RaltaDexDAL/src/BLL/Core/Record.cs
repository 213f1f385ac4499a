using System;
using RaltaDex.BLL.Core.Data;

namespace RaltaDex.BLL.Core
{
    /// <summary>
    /// One child measured in a survey.
    /// </summary>
    public class Record : BaseBusinessObject
    {
        public Record(Survey survey) { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); }

        public DateTime? Date { get; set; }
        public int? Cluster { get; set; }
        public int? Team { get; set; }
        public int? DisplayID { get; set; }
        public int? Household { get; set; }
        public decimal WeightingFactor { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public DateTime? DateOfBirth { get; set; }
        public bool DateOfBirthIsApprox { get; set; }
        public decimal? Age { get; set; }
        public Gender Sex { get; set; }
        public decimal? Weight { get; set; }
        public decimal? Height { get; set; }
        public bool IsRecumbent { get; set; }
        public bool? HasOedema { get; set; }
        public string Notes { get; set; }
        public AdditionalData AdditionalData { get; private set; }

        public string DisplayName { get { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); } }
        public AnthropometricResult AnthroResult { get { throw new NotImplementedException("Nutritional survey (NS): surveys and their records"); } }
    }
}
