/*
 * Acts as the root of a load term tree: it holds the top-level terms and the reference load
 * vector, and it reports the combined Max and Min without any factor or own load.
 * SetReferenceLoadsFromMatrix takes the vector from one row or column of a table and pushes it to
 * the terms already held. CreateNewLoadCaseTerm gives a new term the current vector but does not
 * add it to SubLoadCaseTerms, so the caller has to add it.
 */
using System.Collections.Generic;
using System.Linq;

namespace ASFrame.Calculation
{
    /// <summary>
    /// 荷载组合
    /// </summary>
    public class LoadCombination : ILoadCombination
    {
        #region ILoadCombination 成员

        public LoadCombination()
        {
            this.SubLoadCaseTerms = new List<ILoadCaseTerm>();
        }

        public IList<ILoadCaseTerm> SubLoadCaseTerms
        {
            get;
            private set;
        }

        private double[] referenceLoads;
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
        /// Alternative terms count only by their single largest Max, and all others are summed; for
        /// example, alternatives 3 and 5 with a dead 2 and a live 4 give 5 + 2 + 4 = 11. With no
        /// terms the result is 0.
        /// </summary>
        public double Max
        {
            get
            {
                double result = 0.0;
                var alternativeLoadCaseTerms = this.SubLoadCaseTerms.Where(n => n.LoadCaseType == ELoadCaseType.AlternativeLoad);
                if (alternativeLoadCaseTerms.Count() > 0)
                {
                    result += alternativeLoadCaseTerms.Max(n => n.Max);
                }
                var normalLoadCaseTerms = this.SubLoadCaseTerms.Where(n => n.LoadCaseType != ELoadCaseType.AlternativeLoad);
                if (normalLoadCaseTerms.Count() > 0)
                {
                    result += normalLoadCaseTerms.Sum(n => n.Max);
                }
                return result;
            }
        }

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
                return result;
            }
        }

        public ILoadCaseTerm CreateNewLoadCaseTerm(int loadCase, ELoadCaseType loadCaseType)
        {
            ILoadCaseTerm loadCaseTerm = new LoadCaseTerm(loadCase, loadCaseType);
            (loadCaseTerm as LoadCaseTerm).ReferenceLoads = referenceLoads;
            return loadCaseTerm;
        }

        public ILoadCaseTerm CreateNewLoadCaseTerm(int loadCase, ELoadCaseType loadCaseType, double factor)
        {
            var loadCaseTerm = this.CreateNewLoadCaseTerm(loadCase, loadCaseType);
            loadCaseTerm.Factor = factor;
            return loadCaseTerm;
        }

        public void SetReferenceLoadsFromMatrix(double[,] matrix, int dimension, int basisIndex, int index)
        {
            switch (dimension)
            {
                case 0://沿I-J方向
                    // Row index is read from column basisIndex onward, so element 0 is load case
                    // 1; for example, a 3x5 matrix with basisIndex 2 and index 1 yields {m[1,2],
                    // m[1,3], m[1,4]}. The array is assigned through the property first, which
                    // shares it with the terms, and is then filled in place, so the terms see the
                    // filled values.
                    this.ReferenceLoads = new double[matrix.GetUpperBound(1) + 1 - basisIndex];//表头维度为第0维
                    for (int i = 0; i <= matrix.GetUpperBound(1) - basisIndex; i++)//表头维度为第0维
                    {
                        this.referenceLoads[i] = matrix[index, i + basisIndex];
                    }
                    break;
                case 1://沿J-I方向
                    // The same extraction runs down column index, starting at row basisIndex; any
                    // other dimension value leaves the loads unchanged.
                    this.ReferenceLoads = new double[matrix.GetUpperBound(0) + 1 - basisIndex];//表头维度为第1维
                    for (int j = 0; j <= matrix.GetUpperBound(0) - basisIndex; j++)//表头维度为第1维
                    {
                        this.referenceLoads[j] = matrix[j + basisIndex, index];
                    }
                    break;
                default:
                    break;
            }
        }

        #endregion

        public override string ToString()
        {
            // Plain concatenation is enough because each term's text already begins with its type
            // prefix.
            string result = string.Empty;
            for (int i = 0; i < this.SubLoadCaseTerms.Count; i++)
            {
                result += this.SubLoadCaseTerms[i].ToString();
            }
            return result;
        }
    }
}
