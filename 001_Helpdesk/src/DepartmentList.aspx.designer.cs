/// <summary>
/// Класс DepartmentList.
/// </summary>
public partial class DepartmentList {
}
