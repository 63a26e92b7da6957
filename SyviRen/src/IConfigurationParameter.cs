/*
 * Read-only name/value pair, as returned by ConfigurationService.GetParameters.
 */
namespace SyviRen
{
	public interface IConfigurationParameter
	{
		string Name { get; }

		string Value { get; }
	}
}
