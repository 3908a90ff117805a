/*
 * Turns a failed HTTP response from the registry service into a typed client exception.
 * ThrowExceptionOnError first reads any JSON error body through DeserializeErrors, which converts
 * it with Mapper.ToErrors. It then lets EnsureSuccessStatusCode throw and swaps that exception for
 * one of three exception types chosen by status code, each carrying the parsed errors. A
 * successful response is returned from without its body being read.
 */
using System;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Text.Json;
using System.Threading.Tasks;

using Dto = BRANODEX.Kvk.DataTransfer;
using Resources = BRANODEX.Kvk.Resources; 

namespace BRANODEX.Kvk;

internal static class ExceptionHandler
{
    public static void ThrowExceptionOnError(this HttpResponseMessage response)
    {
        if (response == null)
        {
            throw new ArgumentNullException(nameof(response));
        }

        // On .NET Framework EnsureSuccessStatusCode disposes the content of a failed response, so
        // the error details are read before it.
        var errors = response.IsSuccessStatusCode ? Array.Empty<Error>() : response.DeserializeErrors();

        try
        {
            // HttpResponseMessage.EnsureSuccessStatusCode() throws an exception if the
            // IsSuccessStatusCode property for the HTTP response is false.
            response.EnsureSuccessStatusCode();
        }
        catch (HttpRequestException exception)
        {
            // Status 400 and 406 become InvalidRequestException, and 403 and 503 become
            // ServiceNotAvailableException. Any other failure code, for example 404 or 500,
            // becomes ServiceException. Each one keeps the HttpRequestException as its inner
            // exception and carries the parsed errors.
            KvkClientException clientException = response.StatusCode switch
            {
                HttpStatusCode.BadRequest or HttpStatusCode.NotAcceptable =>
                    new InvalidRequestException(Resources.ErrorMessages.InvalidRequest, exception, errors),
                
                HttpStatusCode.Forbidden or HttpStatusCode.ServiceUnavailable =>
                    new ServiceNotAvailableException(Resources.ErrorMessages.ServiceNotAvailable, exception, errors),
                
                _ => new ServiceException(Resources.ErrorMessages.InternalServiceError, exception, errors),
            };

            throw clientException;
        }
    }

    private static Error[] DeserializeErrors(this HttpResponseMessage response)
    {
        if (response == null)
        {
            throw new ArgumentNullException(nameof(response));
        }

        var errors = Array.Empty<Error>();

        // Only a body labelled application/json is parsed; a missing or different content type
        // yields an empty error list.
        if (response.Content.Headers.ContentType?.MediaType == "application/json")
        {
            // Blocks on the asynchronous read through Task.Run, because this method is
            // synchronous.
            var stream = Task.Run(async () => await response.Content.ReadAsStreamAsync()).GetAwaiter().GetResult();

            using (stream)
            {
                var data = JsonSerializer.Deserialize<Dto.Error>(stream, JsonSerializerOptions.Default);

                if (data != null)
                {
                    errors = data.ToErrors().ToArray();
                }
            }
        }

        return errors;
    }
}
