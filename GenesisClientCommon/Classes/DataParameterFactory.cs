/*
 * Builds one named value for the Genesis web service's DataParameter array, so a caller can fill
 * Parameters in a single expression.
 */
using Genesis.Client.Common.WebService.Genesis;

namespace Genesis.Client.Common.Classes
{
    public static class DataParameterFactory
    {
        public static DataParameter CreateParameter(string Name, object Value)
        {
            DataParameter parameter = new DataParameter();
            parameter.Name = Name;
            parameter.Value = Value;
            return parameter;
        }
    }
}
