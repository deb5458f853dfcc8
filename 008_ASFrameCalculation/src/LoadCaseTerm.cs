/*
 * Evaluates one node of a tree of load terms: Max and Min combine the children's extremes, scale
 * them by Factor, then fold in this node's own entry from the shared reference load array
 * according to its type. Alternative-type children count only by their single most extreme value,
 * and all other children are summed. The ReferenceLoads setter pushes the array down the tree, and
 * it must be assigned before Max or Min is read. ToString renders the same tree as a signed text
 * expression.
 */
using System.Collections.Generic;
using System.Linq;
using System;

namespace ASFrame.Calculation
{
    /// <summary>
    /// 荷载项
    /// </summary>
    class LoadCaseTerm : ILoadCaseTerm
    {
        #region ILoadCaseTerm 成员

        /// <summary>
        /// Factor starts at 1.0, so an unscaled term contributes its loads unchanged; the child
        /// list starts empty.
        /// </summary>
        public LoadCaseTerm(int loadCase, ELoadCaseType loadCaseType)
        {
            this.Factor = 1.0;
            this.SubLoadCaseTerms = new List<ILoadCaseTerm>();
            this.LoadCase = loadCase;
            this.LoadCaseType = loadCaseType;
        }

        public int LoadCase
        {
            get;
            set;
        }

        public ELoadCaseType LoadCaseType
        {
            get;
            set;
        }

        private double[] referenceLoads;
        /// <summary>
        /// Setting the array also hands the same array reference to every LoadCaseTerm child, so
        /// all nodes read one shared vector; children of other ILoadCaseTerm types, and children
        /// added afterwards, are not updated.
        /// </summary>
        public double[] ReferenceLoads
        {
            get
            {
                return referenceLoads;
            }
            set
            {
                referenceLoads = value;
                this.SubLoadCaseTerms.OfType<LoadCaseTerm>().ToList().ForEach(n => n.ReferenceLoads = value);
            }
        }

        /// <summary>
        /// Example: a DeadLoad term with LoadCase 2, Factor 1.5 and reference loads {10, 4}, whose
        /// children are alternatives with Max 3 and 5 and a dead load with Max 2, gives (5 + 2) *
        /// 1.5 = 10.5, then adds 4 * 1.5 = 6, for 16.5.
        /// </summary>
        public double Max
        {
            get
            {
                double result = 0.0;
                var alternativeLoadCaseTerms = this.SubLoadCaseTerms.Where(n => n.LoadCaseType == ELoadCaseType.AlternativeLoad);
                // Only the largest of the alternative children's maxima is added; with no
                // alternative children this part adds nothing.
                if (alternativeLoadCaseTerms.Count() > 0)
                {
                    result += alternativeLoadCaseTerms.Max(n => n.Max);
                }
                var normalLoadCaseTerms = this.SubLoadCaseTerms.Where(n => n.LoadCaseType != ELoadCaseType.AlternativeLoad);
                if (normalLoadCaseTerms.Count() > 0)
                {
                    result += normalLoadCaseTerms.Sum(n => n.Max);
                }

                // The factor scales the children's combined value, and it scales this term's own
                // load below as well.
                result *= this.Factor;

                switch (LoadCaseType)
                {
                    case ELoadCaseType.DeadLoad:
                        // LoadCase is a 1-based index into the reference array; 0 or a value
                        // beyond the array length adds no own load, which makes the term a pure
                        // grouping node.
                        if (this.LoadCase > 0 && this.LoadCase <= this.referenceLoads.Length)
                        {
                            result += this.referenceLoads[this.LoadCase - 1] * this.Factor;
                        }
                        break;
                    // A live load raises the maximum only when its factored value is positive, and
                    // the result is then floored at 0, so a live term's Max is never negative.
                    case ELoadCaseType.LiveLoad:
                        if (this.LoadCase > 0 && this.LoadCase <= this.referenceLoads.Length)
                        {
                            if (this.referenceLoads[this.LoadCase - 1] * this.Factor > 0)
                            {
                                result += this.referenceLoads[this.LoadCase - 1] * this.Factor;
                            }
                        }
                        if (result < 0.0)
                        {
                            result = 0.0;
                        }
                        break;
                    // An alternative term's own load competes with its children instead of adding
                    // to them: whichever of the two is larger becomes the result.
                    case ELoadCaseType.AlternativeLoad:
                        if (this.LoadCase > 0 && this.LoadCase <= this.referenceLoads.Length)
                        {
                            if (this.referenceLoads[this.LoadCase - 1] * this.Factor > result)
                            {
                                result = this.referenceLoads[this.LoadCase - 1] * this.Factor;
                            }
                        }
                        break;
                    default:
                        break;
                }
                return result;
            }
        }

        /// <summary>
        /// Mirrors Max: alternative children contribute only their smallest minimum, the others are
        /// summed, and the result is scaled by Factor before this term's own load is applied.
        /// </summary>
        public double Min
        {
            get
            {
                double result = 0.0;
                var alternativeLoadCaseTerms = this.SubLoadCaseTerms.Where(n => n.LoadCaseType == ELoadCaseType.AlternativeLoad);
                if (alternativeLoadCaseTerms.Count() > 0)
                {
                    result += alternativeLoadCaseTerms.Min(n => n.Min);
                }
                var normalLoadCaseTerms = this.SubLoadCaseTerms.Where(n => n.LoadCaseType != ELoadCaseType.AlternativeLoad);
                if (normalLoadCaseTerms.Count() > 0)
                {
                    result += normalLoadCaseTerms.Sum(n => n.Min);
                }

                result *= this.Factor;

                switch (LoadCaseType)
                {
                    case ELoadCaseType.DeadLoad:
                        if (this.LoadCase > 0 && this.LoadCase <= this.referenceLoads.Length)
                        {
                            result += this.referenceLoads[this.LoadCase - 1] * this.Factor;
                        }
                        break;
                    case ELoadCaseType.LiveLoad:
                        if (this.LoadCase > 0 && this.LoadCase <= this.referenceLoads.Length)
                        {
                            if (this.referenceLoads[this.LoadCase - 1] * this.Factor < 0)
                            {
                                result += this.referenceLoads[this.LoadCase - 1] * this.Factor;
                            }
                        }
                        // The result is capped at 0, so a live term's Min is never positive, just
                        // as its Max is never negative.
                        if (result > 0.0)
                        {
                            result = 0.0;
                        }
                        break;
                    case ELoadCaseType.AlternativeLoad:
                        if (this.LoadCase > 0 && this.LoadCase <= this.referenceLoads.Length)
                        {
                            if (this.referenceLoads[this.LoadCase - 1] * this.Factor < result)
                            {
                                result = this.referenceLoads[this.LoadCase - 1] * this.Factor;
                            }
                        }
                        break;
                    default:
                        break;
                }
                return result;
            }
        }

        public double Factor
        {
            get;
            set;
        }

        public IList<ILoadCaseTerm> SubLoadCaseTerms
        {
            get;
            private set;
        }

        /// <summary>
        /// Example: a LiveLoad term with LoadCase 3, Factor 0.8 and no children renders as
        /// "?0.8*L3"; a DeadLoad L1 holding a DeadLoad child L2 renders as "+(L1+L2)".
        /// </summary>
        public override string ToString()
        {
            string result = string.Empty;
            for (int i = 0; i < this.SubLoadCaseTerms.Count; i++)
            {
                result += this.SubLoadCaseTerms[i].ToString();
            }
            if (this.LoadCase > 0)
            {
                result = "L" + this.LoadCase.ToString() + result;
            }
            if (this.SubLoadCaseTerms.Count > 0)
            {
                result = "(" + result + ")";
            }
            // Factors within 0.0001 of 1 are omitted; other factors use the format "0.0#", so 2
            // prints as "2.0" and 1.25 as "1.25".
            if (Math.Abs(this.Factor - 1.0) > 0.0001)
            {
                result = this.Factor.ToString("0.0#") + "*" + result;
            }
            switch (this.LoadCaseType)
            {
                case ELoadCaseType.DeadLoad:
                    result = "+" + result;
                    break;
                case ELoadCaseType.LiveLoad:
                    result = "?" + result;
                    break;
                case ELoadCaseType.AlternativeLoad:
                    result = "|" + result;
                    break;
                default:
                    break;
            }
            return result;
        }

        #endregion
    }
}
