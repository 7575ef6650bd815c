using NorreLio.Palladium.Common.Settings;
using Palladium.Entities.CommonAccessTools;
using System;

namespace Palladium.ViewModels.HelperClasses
{
    /// <summary>What an error means for the user, in the words the error dialog uses.</summary>
    public static class ErrorException
    {
        /// <summary>
        /// The program's own errors give their message and what the user can do about it; any other
        /// error its message only. A task's single inner error stands for the task's.
        /// </summary>
        public static ErrorExceptionEntity ErrorDetails(Exception ex)
        {
            if (ex == null)
                return null;
            Exception inner = ex is AggregateException aggregate && aggregate.InnerExceptions.Count == 1 ? aggregate.InnerException : ex;
            PalladiumUserException userException = inner as PalladiumUserException;
            return new ErrorExceptionEntity
            {
                Message = inner.Message,
                ResolveMessage = userException != null ? userException.Resolve : string.Empty
            };
        }
    }
}
