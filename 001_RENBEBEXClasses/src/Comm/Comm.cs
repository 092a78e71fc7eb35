/*
 * Declares a callback type that takes a Transaction.
 */
namespace RENBEBEX.Classes.Comm
{
    public delegate void TransactionEvent(Transaction Trans);
}
