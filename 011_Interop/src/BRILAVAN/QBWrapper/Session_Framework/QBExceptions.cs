using System;
using System.Linq;

namespace BRILAVAN.QBWrapper.Session_Framework
{
/// <summary>
/// Exception raised when there is no response available from the QB database
/// </summary>
public class QBNoResponseException : Exception
{
    /// <summary>
    /// The private parameterless constructor means callers must always supply a request index and
    /// message.
    /// </summary>
    private QBNoResponseException() { }

    /// <summary>
    /// Primary ctor
    /// </summary>
    /// <param name="index">index of request within message set</param>
    /// <param name="errorMsg">Error message received from the QB database</param>
    public QBNoResponseException(int index, string errorMsg) : base(errorMsg)
    {
        // Records which request in the message set got no answer, exposed as ErrorIndex.
        _index = index;
    }

    readonly int _index;

    /// <summary>
    /// Index of offending request
    /// </summary>
    public int ErrorIndex
    {
        get { return _index; }
    }

    /// <summary>
    /// String form of the exception
    /// </summary>
    /// <remarks>
    /// Exception override that invokes the base ToString, providing a reasonable
    /// string format for the exception.
    /// </remarks>
    public override string ToString()
    {
        // Adds nothing to Exception.ToString, so output still carries type name and stack trace.
        return base.ToString();
    }
}

/// <summary>
/// Exception raised when the result of a processed response is anything but OK.
/// </summary>
public class QBResultException : Exception
{
    /// <summary>
    /// Kept private so a result failure is never raised without its response index.
    /// </summary>
    private QBResultException()
    {
    }

    /// <summary>
    /// Primary ctor for QBResultException.
    /// </summary>
    /// <param name="index">Index of the response in the response set collection</param>
    /// <param name="errorMsg">Error message formatted for client return</param>
    public QBResultException(int index, string errorMsg)
        : base(errorMsg)
    {
        _index = index;
    }

    readonly int _index;

    /// <summary>
    /// Result index of the processed response.
    /// </summary>
    public int ErrorIndex
    {
        get { return _index; }
    }
}

/// <summary>
/// Simple exception class general QB type exceptions.
/// </summary>
public class QBException : Exception
{
    /// <summary>
    /// Implicitly private; only the message constructor can be used.
    /// </summary>
    QBException()
    {
    }

    /// <summary>
    /// Primary ctor.
    /// </summary>
    /// <param name="sMsg">Error message</param>
    public QBException(string sMsg)
        : base(sMsg)
    {
    }

    /// <summary>
    /// Overridden method to handle return of error text.
    /// </summary>
    /// <returns>Formatted error string.</returns>
    public override string ToString()
    {
        // Returns the message alone, unlike the other exceptions, so callers see no type name or
        // stack trace.
        return Message;
    }
}
}
