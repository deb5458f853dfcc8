namespace ASFrame.Calculation
{
    /// <summary>
    /// 荷载工况类型：
    /// DeadLoad：恒载（正负号不变，用于构件永久性荷载）
    /// LiveLoad：活载（最小值不能小于0，用于构件的楼面活荷和裂缝验算）
    /// AlternativeLoad：变载（用于构件设备、吊车等可变荷载）
    /// </summary>
    public enum ELoadCaseType
    {
        /// <summary>
        /// 恒载（正负号不变，用于构件永久性荷载）
        /// </summary>
        DeadLoad = 0,

        /// <summary>
        /// 活载（最小值不能小于0，用于构件的楼面活荷和裂缝验算）
        /// </summary>
        LiveLoad = 1,

        /// <summary>
        /// 变载（用于构件设备、吊车等可变荷载）
        /// </summary>
        AlternativeLoad = 2,
    }
}
