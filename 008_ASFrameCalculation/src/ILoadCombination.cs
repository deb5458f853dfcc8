using System.Collections.Generic;

namespace ASFrame.Calculation
{
    /// <summary>
    /// 荷载 F=(1+|2*DL1-L2|)+3*L3*0.8-L5
    /// </summary>
    public interface ILoadCombination
    {
        /// <summary>
        /// 下级荷载项
        /// </summary>
        IList<ILoadCaseTerm> SubLoadCaseTerms { get; }

        /// <summary>
        /// 基本荷载
        /// </summary>
        double[] ReferenceLoads { get; set; }

        /// <summary>
        /// 最大值
        /// </summary>
        double Max { get; }

        /// <summary>
        /// 最小值
        /// </summary>
        double Min { get; }

        /// <summary>
        /// 新建一个下级荷载项
        /// </summary>
        /// <param name="loadCase">工况</param>
        /// <param name="loadCaseType">工况类型</param>
        /// <returns></returns>
        ILoadCaseTerm CreateNewLoadCaseTerm(int loadCase, ELoadCaseType loadCaseType);

        /// <summary>
        /// 新建一个下级荷载项
        /// </summary>
        /// <param name="loadCase">工况</param>
        /// <param name="loadCaseType">工况类型</param>
        /// <param name="factor">荷载系数</param>
        /// <returns></returns>
        ILoadCaseTerm CreateNewLoadCaseTerm(int loadCase, ELoadCaseType loadCaseType, double factor);

        /// <summary>
        /// 从矩阵中设置基本荷载
        /// </summary>
        /// <param name="matrix">荷载矩阵</param>
        /// <param name="dimension">维度（第0维为表体列明数，第1维为表体行名数）</param>
        /// <param name="basisIndex">列名起始位置（表头维度第0维为列名数）</param>
        /// <param name="index">行名序号（表头维度第0维为行名数），如14s</param>
        void SetReferenceLoadsFromMatrix(double[,] matrix, int dimension, int basisIndex, int index);
    }
}
