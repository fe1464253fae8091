/*
 * WebClient whose every created request gets a timeout that callers set in seconds and that is
 * held in milliseconds.
 */
using System;
using System.Net;

namespace meltenex.Connectors.Pixi
{
  public class CustomWebClient : WebClient
  {
    public int Timeout
    {
      get
      {
        return m_timeout;
      }
      set
      {
        // Setting 30 stores 30000 milliseconds, which the getter returns unchanged.
        m_timeout = value * 1000;
      }
    }

    protected override WebRequest GetWebRequest(Uri uri)
    {
      WebRequest lWebRequest = base.GetWebRequest(uri);
      lWebRequest.Timeout = m_timeout;

      return lWebRequest;
    }

    int m_timeout = 100000; //100 seconds
  }
}
