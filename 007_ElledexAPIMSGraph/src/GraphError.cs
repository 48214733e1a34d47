/*
 * Reads a Graph error JSON body into a chain of nested errors and checks whether any level carries
 * a given code; an exception is converted by serializing it to JSON and reading that back.
 */
using Microsoft.Graph;
using Newtonsoft.Json;

namespace Elledex.API.MSGraph
{
	//https://github.com/OneDrive/onedrive-api-docs/blob/master/resources/error.md
	public class GraphError
	{
		[JsonProperty("error")]
		public OneDriveInnerError Error { get; set; }

		public static GraphError FromJson(string json)
		{
			return JsonConvert.DeserializeObject<GraphError>(json);
		}

		public static GraphError FromException(ServiceException ex)
		{
			// Error stays null unless the serialized exception has a top-level "error" property.
			return FromJson(JsonConvert.SerializeObject(ex));
		}

		public bool IsError(string expectedErrorCode)
		{
			OneDriveInnerError currentError = this.Error;
			// Walks from outer to innermost error, matching case-sensitively; a null Error yields
			// false.
			while (currentError != null)
			{
				if (currentError.Code == expectedErrorCode)
				{
					return true;
				}
				currentError = currentError.InnerError;
			}
			return false;
		}

	}

	public class OneDriveInnerError
	{
		[JsonProperty("code")]
		public string Code { get; set; }

		[JsonProperty("message")]
		public string Message { get; set; }

		[JsonProperty("innererror")]
		public OneDriveInnerError InnerError { get; set; }
	}
}
