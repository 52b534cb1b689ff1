namespace BelroVik
{
	using System.Windows.Forms;

	using BelroVik.Properties;

	#region Delegates

	/// <summary>
	/// The set database size.
	/// </summary>
	/// <param name="value">
	/// The value.
	/// </param>
	internal delegate void SetDatabaseSize(string value);

	#endregion
}
