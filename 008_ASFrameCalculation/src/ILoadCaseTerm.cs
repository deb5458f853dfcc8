using System.Collections.Generic;

namespace ASFrame.Calculation
{
    /// <summary>
    /// 荷载项
    /// </summary>
    public interface ILoadCaseTerm
    {
        /// <summary>
        /// 工况号
        /// </summary>
        int LoadCase { get; set; }

        /// <summary>
        /// 工况类型
        /// </summary>
        ELoadCaseType LoadCaseType { get; set; }

        /// <summary>
        /// 最大值
        /// </summary>
        double Max { get; }

        /// <summary>
        /// 最小值
        /// </summary>
        double Min { get; }

        /// <summary>
        /// 荷载系数
        /// </summary>
        double Factor { get; set; }

        /// <summary>
        /// 下级荷载项
        /// </summary>
        IList<ILoadCaseTerm> SubLoadCaseTerms { get; }
    }
}
